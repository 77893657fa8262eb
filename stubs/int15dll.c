/* Stand-in for int15dll.dll, the board's native driver (a device that can't be had here).
   Built as libint15dll.so; it answers from the board file named by INT15_BOARD, read again
   at each call, and writes each call and its result to standard error. Format: README.md. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct { unsigned short ax, bx, cx, dx, bp, si, di, ds, es, flags; } TRegisters;
static const char *names[] = { "ax", "bx", "cx", "dx", "bp", "si", "di", "ds", "es", "flags" };

static FILE *board(void)
{
    const char *path = getenv("INT15_BOARD");
    return fopen(path ? path : "", "r");
}

/* Finds the board line that starts with word (none for an Int15 function), then the n hex
   numbers in keys; rest points at what follows them. Returns 0 when found. */
static int find(const char *word, int n, const unsigned *keys, char *line, char **rest)
{
    FILE *f = board();
    int missing = 1;
    size_t len = word ? strlen(word) : 0;
    while (f && missing && fgets(line, 256, f)) {
        char *p = line + strspn(line, " \t"), *end;
        int i;
        line[strcspn(line, "#\r\n")] = 0;
        if (word && (strncmp(p, word, len) || !isspace((unsigned char)p[len])))
            continue;
        for (i = 0, p += len; i < n; i++, p = end)
            if (strtoul(p, &end, 16) != keys[i] || end == p || (*end && !isspace((unsigned char)*end)))
                break;
        missing = i < n;
        *rest = p;
    }
    if (f)
        fclose(f);
    return missing;
}

int Open_INT15DLL(void)
{
    FILE *f = board();
    int result = f == NULL;
    if (f)
        fclose(f);
    fprintf(stderr, "Open_INT15DLL() = %d\n", result);
    return result;
}

void Close_INT15DLL(void)
{
    fprintf(stderr, "Close_INT15DLL()\n");
}

int GetInt15DLLVersion(void)
{
    char line[256], *rest;
    int result = find("version", 0, NULL, line, &rest) ? 0 : (int)strtol(rest, NULL, 16);
    fprintf(stderr, "GetInt15DLLVersion() = %d\n", result);
    return result;
}

int Int15(TRegisters *regs)
{
    char line[256], *rest, *item;
    unsigned ax = regs->ax, bx = regs->bx;
    int result = find(NULL, 1, &ax, line, &rest), i;
    for (item = result ? NULL : strtok(rest, " \t"); item; item = strtok(NULL, " \t")) {
        char *value = strchr(item, '=');
        for (i = 0; value && i < 10; i++)
            if (strncmp(item, names[i], value - item) == 0 && names[i][value - item] == 0)
                ((unsigned short *)regs)[i] = (unsigned short)strtoul(value + 1, NULL, 16);
    }
    fprintf(stderr, "Int15(ax=%04X bx=%04X) = %d\n", ax, bx, result);
    return result;
}

int SMBUS_READ_FAST(unsigned char address, unsigned char command, unsigned char size)
{
    char line[256], *rest;
    unsigned keys[] = { address, command };
    int result = find("smbus", 2, keys, line, &rest) ? -1 : (int)strtol(rest, NULL, 16);
    fprintf(stderr, "SMBUS_READ_FAST(%02X, %02X, %d) = %d\n", address, command, size, result);
    return result;
}
