/* Stand-in for the USB-to-GPIB adapter's DLL LQUGSimple_s.dll and the instruments on its bus; the
   adapter and the instruments are devices that can't be had here. The bus is a plain text file
   named by the environment variable UGSIMPLE_BUS, one line per instrument: its address, then
   optionally pairs of a query it answers and its reply, e.g. "11 MEAS:VOLT:DC? +1.234E+00".
   No such file means no adapter is plugged in. Strings it returns come from malloc: Mono frees them. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define ADDRESSES 31
#define SPACE " \t\r\n"

static char written[ADDRESSES][256]; /* the last command written to each address */

/* Reads the bus into attached[] and, where query is given, copies the reply of the instrument at
   address to it into reply. Returns 0 when no adapter is plugged in. */
static int readbus(int attached[ADDRESSES], int address, const char *query, char *reply, size_t size)
{
    char line[1024], *token, *answer, *end;
    const char *path = getenv("UGSIMPLE_BUS");
    FILE *f = path ? fopen(path, "r") : NULL;
    if (!f)
        return 0;
    memset(attached, 0, ADDRESSES * sizeof *attached);
    while (fgets(line, sizeof line, f)) {
        long a;
        if (!(token = strtok(line, SPACE)))
            continue;
        a = strtol(token, &end, 10);
        if (*end || a < 0 || a >= ADDRESSES)
            continue;
        attached[a] = 1;
        while (a == address && query && (token = strtok(NULL, SPACE)) && (answer = strtok(NULL, SPACE)))
            if (strcasecmp(token, query) == 0)
                snprintf(reply, size, "%s", answer);
    }
    fclose(f);
    return 1;
}

/* 1 with the adapter, 0 without. */
double GetFWVersion(void)
{
    int attached[ADDRESSES];
    return readbus(attached, -1, NULL, NULL, 0) ? 1 : 0;
}

/* Each attached address as the character 48 + address, ascending, then the end mark "/";
   "." without the adapter. */
char *GfindVB(void)
{
    int attached[ADDRESSES], a, n = 0;
    char found[ADDRESSES + 2];
    if (!readbus(attached, -1, NULL, NULL, 0))
        return strdup(".");
    for (a = 0; a < ADDRESSES; a++)
        if (attached[a])
            found[n++] = (char)('0' + a);
    found[n++] = '/';
    found[n] = 0;
    return strdup(found);
}

/* 0 when an instrument answers at the address, which keeps the command; 1 when none does. */
int Gwrite(int address, const char *command)
{
    int attached[ADDRESSES];
    if (address < 0 || address >= ADDRESSES || !readbus(attached, -1, NULL, NULL, 0) || !attached[address])
        return 1;
    snprintf(written[address], sizeof written[address], "%s", command);
    return 0;
}

/* "-1" when nothing is at the address; else the reply to the last query written there, once, or a
   lone line feed when there is none. */
char *Gread(int address)
{
    int attached[ADDRESSES];
    char reply[256] = "";
    if (address < 0 || address >= ADDRESSES || !readbus(attached, address, written[address], reply, sizeof reply)
        || !attached[address])
        return strdup("-1");
    written[address][0] = 0;
    return strdup(*reply ? reply : "\n");
}
