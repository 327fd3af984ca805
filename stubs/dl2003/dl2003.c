/*
 * Stand-in for the DL2003 level and its vendor USB libraries (zyUSBDevAdv.dll, 64-bit, and
 * EasyUSB214x.dll, 32-bit), built as libzyUSBDevAdv.so and libEasyUSB214x.so for Mono's DllImport.
 * "11" written on pipe 3 makes the next read on pipe 2 return the next line of the readings file
 * (DL2003_READINGS, default dl2003-readings.txt in the working folder); "10" ends the session.
 * A read with no reading left, no file, or no "11" before it fails with -1.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

static FILE *readings;
static int requested;

static int write_data(int pipenum, const char *sendbuffer, int len, int waittime)
{
    (void)len; (void)waittime;
    if (pipenum != 3 || sendbuffer == NULL)
        return -1;
    if (strcmp(sendbuffer, "11") == 0) {
        if (readings == NULL) {
            const char *path = getenv("DL2003_READINGS");
            readings = fopen(path ? path : "dl2003-readings.txt", "r");
        }
        requested = 1;
    } else if (strcmp(sendbuffer, "10") == 0) {
        if (readings != NULL)
            fclose(readings);
        readings = NULL;
        requested = 0;
    }
    return (int)strlen(sendbuffer);
}

static int read_data(int pipenum, char *recebuffer, int len, int waittime)
{
    char line[512];
    (void)waittime;
    if (pipenum != 2 || !requested || readings == NULL || fgets(line, sizeof line, readings) == NULL)
        return -1;
    requested = 0;
    line[strcspn(line, "\r\n")] = '\0';
    strncpy(recebuffer, line, (size_t)len);
    recebuffer[len] = '\0';
    return (int)strlen(recebuffer);
}

int zyUSBAdv_WriteData(int pipenum, const char *sendbuffer, int len, int waittime) { return write_data(pipenum, sendbuffer, len, waittime); }
int zyUSBAdv_ReadData(int pipenum, char *recebuffer, int len, int waittime) { return read_data(pipenum, recebuffer, len, waittime); }
int WriteData214x(int pipenum, const char *sendbuffer, int len, int waittime) { return write_data(pipenum, sendbuffer, len, waittime); }
int ReadData214x(int pipenum, char *recebuffer, int len, int waittime) { return read_data(pipenum, recebuffer, len, waittime); }
