/* Stands in for the TSC label printer's library (tsclib.dll, Windows only). Built as
 * libtsclib.so, which Mono loads for "tsclib.dll". Instead of a printer, openport's printer
 * name is a file: every call appends the TSPL commands the printer would get, a line each. */
#include <stdio.h>

static FILE *out;

static int put(const char *line)
{
    if (!out)
        return 0;
    fprintf(out, "%s\r\n", line);
    fflush(out);
    return 1;
}

int openport(const char *printer)
{
    out = fopen(printer, "a");
    return out != NULL;
}

int closeport(void)
{
    if (out)
        fclose(out);
    out = NULL;
    return 1;
}

int clearbuffer(void)
{
    return put("CLS");
}

int sendcommand(const char *command)
{
    return put(command);
}

/* Width and height in mm; sensor "1" is a black mark, any other a gap. */
int setup(const char *width, const char *height, const char *speed, const char *density,
          const char *sensor, const char *vertical, const char *offset)
{
    char line[512];
    snprintf(line, sizeof line, "SIZE %s mm, %s mm", width, height);
    put(line);
    snprintf(line, sizeof line, "SPEED %s", speed);
    put(line);
    snprintf(line, sizeof line, "DENSITY %s", density);
    put(line);
    snprintf(line, sizeof line, "%s %s mm, %s mm", sensor[0] == '1' ? "BLINE" : "GAP", vertical, offset);
    return put(line);
}

/* The DLL draws the text with a Windows font as a bitmap; here it goes as a TEXT command. */
int windowsfont(int x, int y, int fontheight, int rotation, int fontstyle, int fontunderline,
                const char *facename, const char *content)
{
    char line[1024];
    snprintf(line, sizeof line, "TEXT %d,%d,\"%s\",%d,%d,%d,\"%s\"", x, y, facename, rotation,
             fontheight, fontheight, content);
    return put(line);
}

int barcode(const char *x, const char *y, const char *type, const char *height,
            const char *readable, const char *rotation, const char *narrow, const char *wide,
            const char *code)
{
    char line[1024];
    snprintf(line, sizeof line, "BARCODE %s,%s,\"%s\",%s,%s,%s,%s,%s,\"%s\"", x, y, type, height,
             readable, rotation, narrow, wide, code);
    return put(line);
}

int printlabel(const char *set, const char *copy)
{
    char line[64];
    snprintf(line, sizeof line, "PRINT %s,%s", set, copy);
    return put(line);
}
