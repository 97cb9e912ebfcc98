/* Stand-in for the two private-profile (ini file) calls of Windows' kernel32.dll that IniClass
 * declares: GetPrivateProfileString and WritePrivateProfileString. Built by the build into the
 * program's folder as libkernel32.so; App.config's dllmap sends kernel32.dll there under Mono.
 * Mono hands the strings over as UTF-8; the file is UTF-8 text; '\' in its path is a folder
 * separator; section and key names match without regard to case. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

/* The whole file with a terminating NUL, or an empty text when it can't be read. */
static char *read_file(const char *path, size_t *len)
{
    char *p = unix_path(path), *buf;
    FILE *f = fopen(p, "rb");
    long n = 0;
    free(p);
    if (f && fseek(f, 0, SEEK_END) == 0 && (n = ftell(f)) > 0)
        rewind(f);
    else
        n = 0;
    buf = malloc(n + 1);
    *len = f ? fread(buf, 1, n, f) : 0;
    buf[*len] = '\0';
    if (f)
        fclose(f);
    return buf;
}

static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s))
        (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1]))
        (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    size_t n = strlen(name);
    return (size_t)(e - s) == n && strncasecmp(s, name, n) == 0;
}

/* Finds key in [section]. Returns 1 with the value's bounds when the key is there. *ins is where
 * a new key line goes: after the section's last non-blank line, or NULL when there is no such
 * section. */
static int lookup(const char *buf, const char *end, const char *section, const char *key,
                  const char **val, const char **vend, const char **ins)
{
    const char *p = buf, *e, *next, *s, *t, *eq;
    int in = 0;
    *ins = NULL;
    for (; p < end; p = next) {
        e = memchr(p, '\n', end - p);
        next = e ? e + 1 : end;
        s = p;
        t = e ? e : end;
        trim(&s, &t);
        if (s < t && *s == '[' && t[-1] == ']') {
            if (in)
                break;
            s++;
            t--;
            trim(&s, &t);
            in = same(s, t, section);
            if (in)
                *ins = next;
        } else if (in && s < t) {
            *ins = next;
            eq = memchr(s, '=', t - s);
            if (eq) {
                const char *ks = s, *ke = eq;
                trim(&ks, &ke);
                if (same(ks, ke, key)) {
                    *val = eq + 1;
                    *vend = t;
                    trim(val, vend);
                    return 1;
                }
            }
        }
    }
    return 0;
}

/* Mono copies every ByVal String argument of a Declare back into the caller's variable after the
 * call, reading as many bytes as the string has characters: for a Japanese section name that copy
 * ends inside a UTF-8 character and throws "Partial byte sequence encountered". Zero-filling the
 * section, key and default buffers once they have been read keeps that copy valid; the callers pass
 * them from locals that are never read again. The file name is left as it is, since the caller
 * passes its field m_strIniFileName, which the copy fills back from the buffer. (The DllImport of
 * WritePrivateProfileString gets no such copy.) */
static void release(char *s)
{
    if (s)
        memset(s, 0, strlen(s));
}

unsigned int GetPrivateProfileString(char *section, char *key, char *def, char *out,
                                     unsigned int size, char *file)
{
    size_t len, n;
    char *buf = read_file(file, &len);
    const char *val = def ? def : "", *vend = val + strlen(val), *ins;
    unsigned int chars = 0;
    lookup(buf, buf + len, section, key, &val, &vend, &ins); /* keeps the default when missing */
    if (size > 0) {
        n = (size_t)(vend - val) < size - 1 ? (size_t)(vend - val) : size - 1;
        while (n > 0 && (n < (size_t)(vend - val)) && ((unsigned char)val[n] & 0xC0) == 0x80)
            n--;
        memmove(out, val, n);
        out[n] = '\0';
        for (; n > 0; n--)
            chars += ((unsigned char)out[n - 1] & 0xC0) != 0x80;
    }
    free(buf);
    release(section);
    release(key);
    release(def);
    return chars;
}

int WritePrivateProfileString(char *section, char *key, char *value, char *file)
{
    size_t len;
    char *buf = read_file(file, &len), *path = unix_path(file);
    const char *end = buf + len, *val, *vend, *ins;
    const char *nl = len > 0 && end[-1] != '\n' ? "\n" : "";
    FILE *f = fopen(path, "wb");
    int ok = f != NULL;
    if (f) {
        if (lookup(buf, end, section, key, &val, &vend, &ins))
            fprintf(f, "%.*s%s%s", (int)(val - buf), buf, value, vend);
        else if (ins)
            fprintf(f, "%.*s%s%s=%s\n%s", (int)(ins - buf), buf, ins == end ? nl : "", key, value, ins);
        else
            fprintf(f, "%s%s[%s]\n%s=%s\n", buf, nl, section, key, value);
        ok = fclose(f) == 0;
    }
    free(buf);
    free(path);
    return ok;
}
