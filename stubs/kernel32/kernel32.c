/* Stand-in for the Windows DLL kernel32, which Mono does not have: only GetPrivateProfileStringA,
 * which src/Main.vb declares to read its map file HS2_2_HS3_ref_map.ini. Built as libkernel32.so
 * beside the program's exe, where Mono looks for "kernel32". */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>

static char *trim(char *text)
{
    char *end;

    while (isspace((unsigned char)*text))
        text++;
    end = text + strlen(text);
    while (end > text && isspace((unsigned char)end[-1]))
        *--end = '\0';
    return text;
}

/* Copies the value of key in [section] of the INI file, or the default when the file, section or
 * key is missing, into buffer (cut to size - 1 characters), and returns the characters copied. */
int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *buffer, int size, const char *filename)
{
    char path[4096], line[4096], *text, *mark;
    const char *value = def ? def : "";
    int in_section = 0;
    size_t length;
    FILE *file;

    /* The program names the file with '\' as on Windows. */
    snprintf(path, sizeof path, "%s", filename);
    for (mark = path; *mark; mark++)
        if (*mark == '\\')
            *mark = '/';

    file = fopen(path, "r");
    if (file) {
        while (fgets(line, sizeof line, file)) {
            text = trim(line);
            if (*text == '[') {
                if ((mark = strchr(text, ']')))
                    *mark = '\0';
                in_section = strcasecmp(trim(text + 1), section) == 0;
            } else if (in_section && (mark = strchr(text, '='))) {
                *mark = '\0';
                if (strcasecmp(trim(text), key) == 0) {
                    value = trim(mark + 1);
                    break;
                }
            }
        }
        fclose(file);
    }

    if (size <= 0)
        return 0;
    length = strlen(value);
    if (length > (size_t)size - 1)
        length = size - 1;
    memcpy(buffer, value, length);
    buffer[length] = '\0';
    return (int)length;
}
