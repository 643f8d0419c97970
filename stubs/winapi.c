/*
 * STAND-IN for the Windows DLL functions that AsLinkMemo calls (kernel32, user32, imm32),
 * so that the program runs under Mono on Linux. Built by src/AsLinkMemo.vbproj with gcc where
 * the OS is not Windows and mapped in by the dllmap entries of stubs/AsLinkMemo.exe.config.
 *
 * - GetPrivateProfileString / WritePrivateProfileString: reading and writing INI files for real.
 * - GlobalAddAtomA / GlobalDeleteAtom: an atom table of this process.
 * - RegisterHotKey / UnregisterHotKey: registrations are only recorded (a second registration
 *   of the same key combination is refused). X11 has no global hotkey service here, so
 *   WM_HOTKEY reaches the form only when it is sent to it.
 * - ImmGetContext / ImmReleaseContext / ImmGetOpenStatus / ImmGetConversionStatus: the answers
 *   of a system without an input method (no context, closed).
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* ---- INI files ---- */

typedef struct { const char *p; size_t n; } span;

/* a Windows path: "\\" separates folders as "/" does */
static FILE *open_file(const char *path, const char *mode)
{
    char *native = strdup(path), *c;
    FILE *f;
    for (c = native; *c; c++)
        if (*c == '\\') *c = '/';
    f = fopen(native, mode);
    free(native);
    return f;
}

static char *read_file(const char *path, size_t *len)
{
    FILE *f = open_file(path, "rb");
    char *buf;
    long size;
    *len = 0;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(size > 0 ? size : 1);
    if (buf && size > 0) *len = fread(buf, 1, size, f);
    fclose(f);
    return buf;
}

static span trim(const char *p, size_t n)
{
    span s;
    while (n > 0 && (*p == ' ' || *p == '\t' || *p == '\r')) { p++; n--; }
    while (n > 0 && (p[n - 1] == ' ' || p[n - 1] == '\t' || p[n - 1] == '\r')) n--;
    s.p = p; s.n = n;
    return s;
}

static int same(span a, const char *b)
{
    return a.n == strlen(b) && strncasecmp(a.p, b, a.n) == 0;
}

/* "[name]" gives the trimmed name */
static int section_of(span line, span *name)
{
    const char *end;
    line = trim(line.p, line.n);
    if (line.n < 2 || line.p[0] != '[') return 0;
    end = memchr(line.p, ']', line.n);
    if (!end) return 0;
    *name = trim(line.p + 1, end - line.p - 1);
    return 1;
}

/* "key=value" gives the trimmed key and value */
static int key_of(span line, span *key, span *value)
{
    const char *eq = memchr(line.p, '=', line.n);
    if (!eq) return 0;
    *key = trim(line.p, eq - line.p);
    *value = trim(eq + 1, line.n - (eq + 1 - line.p));
    return 1;
}

/* next line of text (without its line break); returns 0 at the end */
static int next_line(const char *text, size_t len, size_t *pos, span *line)
{
    const char *nl;
    if (*pos >= len) return 0;
    line->p = text + *pos;
    nl = memchr(line->p, '\n', len - *pos);
    line->n = nl ? (size_t)(nl - line->p) : len - *pos;
    *pos += line->n + (nl ? 1 : 0);
    return 1;
}

int GetPrivateProfileString(const char *app, const char *key, const char *def,
                            char *buf, int size, const char *file)
{
    size_t len = 0, pos = 0, n;
    char *text = (app && key && file) ? read_file(file, &len) : NULL;
    span line, name, k, v;
    int in_section = 0, found = 0;

    while (text && next_line(text, len, &pos, &line)) {
        if (section_of(line, &name)) in_section = same(name, app);
        else if (in_section && key_of(line, &k, &v) && same(k, key)) { found = 1; break; }
    }
    if (!found) v = trim(def ? def : "", def ? strlen(def) : 0);
    if (size <= 0) { free(text); return 0; }
    n = v.n < (size_t)size - 1 ? v.n : (size_t)size - 1;
    /* a value cut short is cut at a whole UTF-8 character */
    while (n > 0 && n < v.n && (v.p[n] & 0xC0) == 0x80) n--;
    memcpy(buf, v.p, n);
    buf[n] = '\0';
    free(text);
    return (int)n;
}

typedef struct { char *p; size_t n, cap; } out;

static void put(out *o, const char *p, size_t n)
{
    if (o->n + n + 1 > o->cap) {
        o->cap = (o->n + n + 1) * 2;
        o->p = realloc(o->p, o->cap);
    }
    memcpy(o->p + o->n, p, n);
    o->n += n;
}

static void put_line(out *o, const char *a, const char *b, const char *c)
{
    put(o, a, strlen(a));
    if (b) put(o, b, strlen(b));
    if (c) put(o, c, strlen(c));
    put(o, "\r\n", 2);
}

/* value NULL removes the key, key NULL removes the section */
int WritePrivateProfileString(const char *app, const char *key, const char *value, const char *file)
{
    size_t len = 0, pos = 0;
    char *text;
    span line, name, k, v;
    int in_section = 0, seen = 0, done = 0;
    out o = { NULL, 0, 0 };
    FILE *f;

    if (!app || !file) return 0;
    text = read_file(file, &len);
    while (text && next_line(text, len, &pos, &line)) {
        if (section_of(line, &name)) {
            if (in_section && !done && key && value) { put_line(&o, key, "=", value); done = 1; }
            in_section = same(name, app);
            seen |= in_section;
            if (in_section && !key) continue;
        } else if (in_section) {
            if (!key) continue;
            if (key_of(line, &k, &v) && same(k, key)) {
                if (value && !done) put_line(&o, key, "=", value);
                done = 1;
                continue;
            }
        }
        if (line.n > 0 && line.p[line.n - 1] == '\r') line.n--;
        put(&o, line.p, line.n);
        put(&o, "\r\n", 2);
    }
    if (key && value && !done) {
        if (!seen) put_line(&o, "[", app, "]");
        put_line(&o, key, "=", value);
    }
    free(text);
    f = open_file(file, "wb");
    if (!f) { free(o.p); return 0; }
    if (o.n) fwrite(o.p, 1, o.n, f);
    fclose(f);
    free(o.p);
    return 1;
}

/* ---- atoms ---- */

#define ATOM_BASE 0xC000
#define ATOM_MAX 1024
static struct { char *name; int refs; } atoms[ATOM_MAX];

short GlobalAddAtomA(const char *name)
{
    int i, free_slot = -1;
    if (!name || !*name) return 0;
    for (i = 0; i < ATOM_MAX; i++) {
        if (atoms[i].refs > 0 && strcasecmp(atoms[i].name, name) == 0) {
            atoms[i].refs++;
            return (short)(ATOM_BASE + i);
        }
        if (atoms[i].refs == 0 && free_slot < 0) free_slot = i;
    }
    if (free_slot < 0) return 0;
    atoms[free_slot].name = strdup(name);
    atoms[free_slot].refs = 1;
    return (short)(ATOM_BASE + free_slot);
}

/* 0 on success, the atom itself on failure */
short GlobalDeleteAtom(short atom)
{
    int i = (unsigned short)atom - ATOM_BASE;
    if (i < 0 || i >= ATOM_MAX || atoms[i].refs == 0) return atom;
    if (--atoms[i].refs == 0) { free(atoms[i].name); atoms[i].name = NULL; }
    return 0;
}

/* ---- hotkeys ---- */

#define HOTKEY_MAX 64
static struct { intptr_t hwnd; int id, mod, vk, used; } hotkeys[HOTKEY_MAX];

int RegisterHotKey(intptr_t hwnd, int id, int mod, int vk)
{
    int i, free_slot = -1;
    for (i = 0; i < HOTKEY_MAX; i++) {
        if (hotkeys[i].used && hotkeys[i].mod == mod && hotkeys[i].vk == vk) return 0;
        if (!hotkeys[i].used && free_slot < 0) free_slot = i;
    }
    if (free_slot < 0) return 0;
    hotkeys[free_slot].hwnd = hwnd;
    hotkeys[free_slot].id = id;
    hotkeys[free_slot].mod = mod;
    hotkeys[free_slot].vk = vk;
    hotkeys[free_slot].used = 1;
    return 1;
}

int UnregisterHotKey(intptr_t hwnd, int id)
{
    int i;
    for (i = 0; i < HOTKEY_MAX; i++) {
        if (hotkeys[i].used && hotkeys[i].hwnd == hwnd && hotkeys[i].id == id) {
            hotkeys[i].used = 0;
            return 1;
        }
    }
    return 0;
}

/* ---- input method: none here ---- */

int ImmGetContext(int64_t hwnd) { (void)hwnd; return 0; }

int ImmReleaseContext(int hwnd, int himc) { (void)hwnd; (void)himc; return 1; }

int ImmGetOpenStatus(int himc) { (void)himc; return 0; }

int ImmGetConversionStatus(int himc, int *conversion, int64_t *sentence)
{
    (void)himc;
    if (conversion) *conversion = 0;
    if (sentence) *sentence = 0;
    return 0;
}
