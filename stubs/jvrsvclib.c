/* Stand-in for the RDF service library jvrsvclib.dll (a native Windows DLL, not to be had here),
 * with only the members the program calls. Its state lives under $HOME/.jvrsvc: the service state
 * in the file "status" (1-7 as the SERVICE_* constants, no file when not installed) and one file
 * per setting key. */
#include <stdio.h>
#include <stdlib.h>
#include <sys/stat.h>
#include <unistd.h>

#define SERVICE_RUNNING 4

static void path_of(char *buf, size_t size, const char *name)
{
    snprintf(buf, size, "%s/.jvrsvc/%s", getenv("HOME"), name);
}

/* The whole number stored in the file, missing when there is no such file. */
static int read_number(const char *name, int missing)
{
    char path[4096];
    int value = 0;
    FILE *f;
    path_of(path, sizeof path, name);
    f = fopen(path, "r");
    if (f == NULL) return missing;
    if (fscanf(f, "%d", &value) != 1) value = 0;
    fclose(f);
    return value;
}

static int write_text(const char *name, const char *text)
{
    char path[4096];
    FILE *f;
    path_of(path, sizeof path, "");
    mkdir(path, 0755);
    path_of(path, sizeof path, name);
    f = fopen(path, "w");
    if (f == NULL) return 1;
    fputs(text, f);
    return fclose(f) == 0 ? 0 : 1;
}

int g_intfunGetServiceStatus(void)
{
    return read_number("status", 0);
}

/* Installed: the service runs and 0 is answered; not installed: non-zero, nothing changes. */
int g_intfunStartService(void)
{
    char text[16];
    if (g_intfunGetServiceStatus() == 0) return 1;
    snprintf(text, sizeof text, "%d", SERVICE_RUNNING);
    return write_text("status", text);
}

int g_intfunSaveSetting(const char *keyName, const char *keyValue)
{
    return write_text(keyName, keyValue);
}

/* A key that was never saved answers -1, so that a saved 0 reads back as 0. */
int g_intfunGetSetting(const char *keyName)
{
    return read_number(keyName, -1);
}

int g_subWaitMilSec(int dwMilSec)
{
    usleep((useconds_t)dwMilSec * 1000);
    return 0;
}
