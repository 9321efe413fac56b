/* Stand-in for Windows' kernel32: the INI-file functions that Module2 calls, and
   SetProcessWorkingSetSize for Module1. Built into libkernel32.so beside the program.
   INI rules as on Windows: sections and keys are matched without regard to case, spaces
   around keys and values are dropped, a missing key gives the default (NULL gives ""),
   and a NULL value deletes the key. */
#include <ctype.h>
#include <malloc.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define MAX_LINES 4096
#define LINE_SIZE 32800

static char *trim(char *s)
{
    char *end;
    while (isspace((unsigned char)*s)) s++;
    end = s + strlen(s);
    while (end > s && isspace((unsigned char)end[-1])) *--end = 0;
    return s;
}

/* Reads the file into lines (without their line ends); returns the count. */
static int read_lines(const char *file, char **lines)
{
    FILE *f = fopen(file, "r");
    char buf[LINE_SIZE];
    int n = 0;
    if (!f) return 0;
    while (n < MAX_LINES && fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = 0;
        lines[n++] = strdup(buf);
    }
    fclose(f);
    return n;
}

/* Is this line "[section]"? Returns 1 for the section asked, 0 for another, -1 for no section. */
static int section_is(const char *line, const char *section)
{
    char copy[LINE_SIZE], *s, *end;
    strncpy(copy, line, sizeof copy - 1);
    copy[sizeof copy - 1] = 0;
    s = trim(copy);
    if (*s != '[' || !(end = strchr(s, ']'))) return -1;
    *end = 0;
    return strcasecmp(trim(s + 1), section) == 0;
}

/* If the line is "key=value" for this key, returns a pointer to its trimmed value in copy. */
static char *value_of(const char *line, const char *key, char *copy)
{
    char *eq;
    strncpy(copy, line, LINE_SIZE - 1);
    copy[LINE_SIZE - 1] = 0;
    if (!(eq = strchr(copy, '='))) return NULL;
    *eq = 0;
    if (strcasecmp(trim(copy), key) != 0) return NULL;
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *out, unsigned int size, const char *file)
{
    char *lines[MAX_LINES], copy[LINE_SIZE], keybuf[LINE_SIZE], defbuf[LINE_SIZE];
    const char *found = NULL;
    int n = read_lines(file, lines), in = 0, i, len;
    strncpy(keybuf, key ? key : "", sizeof keybuf - 1);
    keybuf[sizeof keybuf - 1] = 0;
    for (i = 0; i < n && !found; i++) {
        int s = section_is(lines[i], section ? section : "");
        if (s >= 0) in = s;
        else if (in) found = value_of(lines[i], trim(keybuf), copy);
    }
    if (!found) {
        strncpy(defbuf, def ? def : "", sizeof defbuf - 1);
        defbuf[sizeof defbuf - 1] = 0;
        found = trim(defbuf);
    }
    len = 0;
    if (size > 0) {
        len = (int)strlen(found);
        if ((unsigned int)len > size - 1) len = (int)size - 1;
        memcpy(out, found, len);
        out[len] = 0;
    }
    for (i = 0; i < n; i++) free(lines[i]);
    return len;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char *lines[MAX_LINES], copy[LINE_SIZE], keybuf[LINE_SIZE], valbuf[LINE_SIZE];
    int n = read_lines(file, lines), start = -1, last = -1, found = -1, i;
    FILE *f;
    if (!section || !key) return 0;
    strncpy(keybuf, key, sizeof keybuf - 1);
    keybuf[sizeof keybuf - 1] = 0;
    strncpy(valbuf, value ? value : "", sizeof valbuf - 1);
    valbuf[sizeof valbuf - 1] = 0;
    for (i = 0; i < n; i++) {
        int s = section_is(lines[i], section);
        if (s >= 0 && start >= 0) break;
        if (s == 1) start = last = i;
        else if (start >= 0) {
            if (found < 0 && value_of(lines[i], trim(keybuf), copy)) found = i;
            strcpy(copy, lines[i]);
            if (*trim(copy)) last = i;
        }
    }
    if (!(f = fopen(file, "w"))) {
        for (i = 0; i < n; i++) free(lines[i]);
        return 0;
    }
    for (i = 0; i < n; i++) {
        if (i != found) fprintf(f, "%s\n", lines[i]);
        else if (value) fprintf(f, "%s=%s\n", trim(keybuf), trim(valbuf));
        /* a new key goes after the last line of its section */
        if (value && found < 0 && i == last) fprintf(f, "%s=%s\n", trim(keybuf), trim(valbuf));
        free(lines[i]);
    }
    if (value && start < 0) fprintf(f, "[%s]\n%s=%s\n", section, trim(keybuf), trim(valbuf));
    fclose(f);
    return 1;
}

int SetProcessWorkingSetSize(void *process, long minimum, long maximum)
{
    (void)process; (void)minimum; (void)maximum;
    malloc_trim(0);
    return 1;
}
