/*
 * Stand-in for the Windows DLL functions that WindowsApplication7 declares and calls, so that it
 * runs under Mono on Linux: kernel32 CreateFileA, WriteFile and CloseHandle (Form1's save),
 * kernel32 GetPrivateProfileString (IniControl reading BinaryCheck.ini) and wininet
 * InternetAttemptConnect (Form1's start). Mono reaches it through the dllmap entries in
 * src/App.config. As on Windows, "\" separates folders, CREATE_ALWAYS truncates and a missing
 * key gives the default back. A handle is a file descriptor.
 */
#include <ctype.h>
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

#define GENERIC_WRITE 0x40000000u
#define CREATE_ALWAYS 2

static char *unix_path(const char *path)
{
    char *copy = strdup(path), *c;
    for (c = copy; *c; c++)
        if (*c == '\\')
            *c = '/';
    return copy;
}

int CreateFileA(const char *name, unsigned access, int share, int security, int disposition,
                int flags, int template_file)
{
    int mode = (access & GENERIC_WRITE) ? O_RDWR : O_RDONLY;
    if (disposition == CREATE_ALWAYS)
        mode |= O_CREAT | O_TRUNC;
    char *path = unix_path(name);
    int fd = open(path, mode, 0666);
    free(path);
    return fd; /* -1 is INVALID_HANDLE_VALUE */
}

int WriteFile(int file, const char *buffer, int count, int *written, int overlapped)
{
    int done = 0;
    while (done < count) {
        ssize_t n = write(file, buffer + done, count - done);
        if (n < 0)
            break;
        done += n;
    }
    if (written)
        *written = done;
    return done == count;
}

int CloseHandle(int file)
{
    return close(file) == 0;
}

int InternetAttemptConnect(int reserved)
{
    return 0; /* ERROR_SUCCESS: this machine counts as connected */
}

static char *trim(char *s)
{
    char *end = s + strlen(s);
    while (isspace((unsigned char)*s))
        s++;
    while (end > s && isspace((unsigned char)end[-1]))
        *--end = '\0';
    return s;
}

int GetPrivateProfileString(const char *section, const char *key, const char *fallback,
                            char *result, int size, const char *file_name)
{
    const char *found = fallback ? fallback : "";
    char line[4096], value[4096];
    int in_section = 0;
    char *path = unix_path(file_name);
    FILE *file = fopen(path, "r");
    free(path);
    while (file && fgets(line, sizeof line, file)) {
        char *text = trim(line), *equals;
        if (*text == '[') {
            char *close = strchr(text, ']');
            if (close)
                *close = '\0';
            in_section = strcasecmp(trim(text + 1), section) == 0;
        } else if (in_section && (equals = strchr(text, '=')) != NULL) {
            *equals = '\0';
            if (strcasecmp(trim(text), key) == 0) {
                snprintf(value, sizeof value, "%s", trim(equals + 1));
                found = value;
                break;
            }
        }
    }
    if (file)
        fclose(file);
    if (size <= 0)
        return 0;
    snprintf(result, size, "%s", found);
    return (int)strlen(result);
}
