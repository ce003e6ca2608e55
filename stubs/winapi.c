/*
 * Stand-in for the Windows DLLs that CAPI calls, so that CAPI runs under Mono on Linux.
 * It is not Windows: it exports only the four entry points that CAPI's own code calls, and
 * is built as libkernel32.so, libuser32.so and libshell32.so, the names Mono looks for.
 *   GetPrivateProfileStringA      reads a key of an INI file
 *   FormatMessageA                knows the text of a few system error codes
 *   GetLastInputInfo              reports the moment this library was loaded as the last input
 *   SHQueryUserNotificationState  accepts notifications while an X display is set
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

#define FORMAT_MESSAGE_FROM_SYSTEM 0x1000
#define QUNS_NOT_PRESENT 1
#define QUNS_ACCEPTS_NOTIFICATIONS 5

typedef struct {
    uint32_t cbSize;
    uint32_t dwTime;
} LASTINPUTINFO;

/* Milliseconds of the monotonic clock, truncated to 32 bits: what Environment.TickCount reads under Mono. */
static uint32_t tick_count(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (uint32_t)((uint64_t)ts.tv_sec * 1000 + (uint64_t)ts.tv_nsec / 1000000);
}

static uint32_t loaded_at;

__attribute__((constructor)) static void on_load(void)
{
    loaded_at = tick_count();
}

/* Copies at most size - 1 characters and a terminating null; returns the count copied. */
static uint32_t copy_out(char *out, uint32_t size, const char *text)
{
    size_t n = strlen(text);
    if (size == 0)
        return 0;
    if (n > size - 1)
        n = size - 1;
    memcpy(out, text, n);
    out[n] = '\0';
    return (uint32_t)n;
}

/* Trims white space from both ends of s in place and returns its start. */
static char *trim(char *s)
{
    char *end = s + strlen(s);
    while (isspace((unsigned char)*s))
        s++;
    while (end > s && isspace((unsigned char)end[-1]))
        *--end = '\0';
    return s;
}

uint32_t GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                                  char *out, uint32_t size, const char *file)
{
    FILE *f = fopen(file, "r");
    char *line = NULL, *eq;
    size_t cap = 0;
    int in_section = 0;
    uint32_t n = 0;
    int found = 0;

    if (f) {
        while (!found && getline(&line, &cap, f) != -1) {
            char *s = trim(line);
            if (*s == '[') {
                char *close = strchr(s, ']');
                if (close) {
                    *close = '\0';
                    in_section = strcasecmp(trim(s + 1), app) == 0;
                }
            } else if (in_section && (eq = strchr(s, '=')) != NULL) {
                *eq = '\0';
                if (strcasecmp(trim(s), key) == 0) {
                    n = copy_out(out, size, trim(eq + 1));
                    found = 1;
                }
            }
        }
        free(line);
        fclose(f);
    }
    return found ? n : copy_out(out, size, def ? def : "");
}

static const struct {
    uint32_t code;
    const char *text;
} system_messages[] = {
    {0, "The operation completed successfully.\r\n"},
    {2, "The system cannot find the file specified.\r\n"},
    {3, "The system cannot find the path specified.\r\n"},
    {5, "Access is denied.\r\n"},
    {87, "The parameter is incorrect.\r\n"},
};

uint32_t FormatMessageA(uint32_t flags, const void *source, uint32_t id, uint32_t lang,
                        char *out, uint32_t size, void *args)
{
    size_t i;
    (void)source;
    (void)lang;
    (void)args;
    if (!(flags & FORMAT_MESSAGE_FROM_SYSTEM))
        return 0;
    for (i = 0; i < sizeof system_messages / sizeof system_messages[0]; i++)
        if (system_messages[i].code == id && strlen(system_messages[i].text) < size)
            return copy_out(out, size, system_messages[i].text);
    return 0;
}

int GetLastInputInfo(LASTINPUTINFO *plii)
{
    if (plii == NULL || plii->cbSize != sizeof(LASTINPUTINFO))
        return 0;
    plii->dwTime = loaded_at;
    return 1;
}

int SHQueryUserNotificationState(int *state)
{
    const char *display = getenv("DISPLAY");
    *state = display && *display ? QUNS_ACCEPTS_NOTIFICATIONS : QUNS_NOT_PRESENT;
    return 0;
}
