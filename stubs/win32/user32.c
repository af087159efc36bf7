/* Stand-in for the Windows user32.dll (Calsarex under Mono on Linux): libuser32.so.
 * It replaces the user32 entry points that the program declares, with the Windows signatures:
 * the foreground window and its controls, messages, keyboard and mouse input, the low-level
 * keyboard hook and SetWindowRgn. Mono loads it from the program's folder for Lib "user32".
 *
 * WIN32_STUB_DESKTOP  text file, read again whenever it changes:
 *     foreground <title>
 *     child <Class> <visible 0|1> <text>      (controls of the foreground window, in order)
 *   Handles: the foreground window is 1, its controls 2, 3, ... in file order. Geometry (screen
 *   pixels, right/bottom exclusive): the foreground window is (100,100)-(900,700); control k
 *   (0-based) is (110, 130+30k)-(890, 155+30k). The foreground window's class is not known.
 *   No file: one foreground window with an empty title and no controls.
 * WIN32_STUB_KEYS     lines "down <vk>" / "up <vk>" appended over time. Each line is delivered
 *   once, in order, from the start of the file, to the newest low-level keyboard hook, on the
 *   thread that installed it, during that thread's next call into this library. Lines are read
 *   only while a hook is installed; a replaced or shortened file is read from its start again.
 * WIN32_STUB_LOG      one line appended per call that acts on Windows (standard error if unset):
 *     key <vk> down|up / mouse <flags> <dx> <dy> / cursor <x> <y> / send|post "<text>" <msg>
 *     <wParam> <lParam> / show "<text>" <nCmdShow> / foreground "<text>"
 * Window handles are compared on their low 32 bits, as some declarations pass them as Integer. */
#define _GNU_SOURCE
#include <fcntl.h>
#include <pthread.h>
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

typedef void *HWND;
typedef struct { int32_t left, top, right, bottom; } RECT;
typedef struct { uint32_t vkCode, scanCode, flags, time; uintptr_t dwExtraInfo; } KBDLLHOOKSTRUCT;
typedef intptr_t (*HOOKPROC)(int nCode, uintptr_t wParam, KBDLLHOOKSTRUCT *lParam);
typedef int (*WNDENUMPROC)(HWND hwnd, intptr_t lParam);
typedef struct {
    uint32_t type, pad;
    union {
        struct { int32_t dx, dy; uint32_t mouseData, dwFlags, time; uintptr_t dwExtraInfo; } mi;
        struct { uint16_t wVk, wScan; uint32_t dwFlags, time; uintptr_t dwExtraInfo; } ki;
    } u;
} INPUT;

int GetRgnBox(void *hrgn, RECT *box);  /* from libgdi32.so */
int DeleteObject(void *h);

static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;

/* ---- the desktop: w[0] is the foreground window, w[1..nw-1] its controls; handle = index+1 */
typedef struct { char cls[64]; int visible; char *text; } Win;
static Win *w;
static int nw;
static struct stat deskst;
static int desk_loaded, desk_had_file;

static void load_desktop(void)
{
    const char *path = getenv("WIN32_STUB_DESKTOP");
    struct stat st;
    int have = path && *path && stat(path, &st) == 0;
    if (desk_loaded && have == desk_had_file && (!have || (st.st_ino == deskst.st_ino && st.st_size == deskst.st_size
        && st.st_mtim.tv_sec == deskst.st_mtim.tv_sec && st.st_mtim.tv_nsec == deskst.st_mtim.tv_nsec)))
        return;
    for (int i = 0; i < nw; i++) free(w[i].text);
    nw = 1;
    w = realloc(w, sizeof *w);
    w[0] = (Win){ "", 1, strdup("") };
    desk_loaded = 1;
    desk_had_file = have;
    if (have) deskst = st;
    FILE *f = have ? fopen(path, "r") : NULL;
    char *line = NULL;
    size_t cap = 0;
    int seen_fg = 0;
    while (f && getline(&line, &cap, f) >= 0) {
        line[strcspn(line, "\r\n")] = 0;
        if (!seen_fg && (!strncmp(line, "foreground ", 11) || !strcmp(line, "foreground"))) {
            free(w[0].text);
            w[0].text = strdup(line[10] ? line + 11 : "");
            seen_fg = 1;
        } else if (!strncmp(line, "child ", 6)) {
            Win c = { "", 0, NULL };
            char *p = line + 6, *sp = strchr(p, ' ');
            if (!sp || sp == p || (sp[1] != '0' && sp[1] != '1') || (sp[2] && sp[2] != ' ')) continue;
            snprintf(c.cls, sizeof c.cls, "%.*s", (int)(sp - p), p);
            c.visible = sp[1] == '1';
            c.text = strdup(sp[2] ? sp + 3 : "");
            w = realloc(w, (nw + 1) * sizeof *w);
            w[nw++] = c;
        }
    }
    free(line);
    if (f) fclose(f);
}

static int win(HWND h)  /* index of a desktop window, or -1; call with the lock held */
{
    uint32_t v = (uint32_t)(uintptr_t)h;
    load_desktop();
    return v >= 1 && v <= (uint32_t)nw ? (int)v - 1 : -1;
}

static HWND handle(int i) { return (HWND)(intptr_t)(i + 1); }

static RECT rect_of(int i)
{
    return i == 0 ? (RECT){ 100, 100, 900, 700 } : (RECT){ 110, 130 + 30 * (i - 1), 890, 155 + 30 * (i - 1) };
}

static void logline(const char *fmt, ...)  /* call with the lock held */
{
    char *s = NULL;
    va_list ap;
    va_start(ap, fmt);
    int n = vasprintf(&s, fmt, ap);
    va_end(ap);
    if (n < 0) return;
    s[n] = '\n';  /* vasprintf left room for the terminating zero */
    const char *path = getenv("WIN32_STUB_LOG");
    int fd = path && *path ? open(path, O_WRONLY | O_APPEND | O_CREAT, 0644) : 2;
    if (fd >= 0 && write(fd, s, n + 1) < 0) { /* nothing else to report to */ }
    if (fd > 2) close(fd);
    free(s);
}

static const char *text_of(HWND h) { int i = win(h); return i < 0 ? "" : w[i].text; }

/* ---- keyboard: low-level hooks, the key file and the held keys */
typedef struct { intptr_t id; HOOKPROC proc; pthread_t thread; } Hook;
static Hook hooks[16];
static int nhooks, hook_seq, delivering;
static off_t keys_off;
static ino_t keys_ino;
static unsigned char held[256];

static uint32_t now_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (uint32_t)(ts.tv_sec * 1000 + ts.tv_nsec / 1000000);
}

int GetAsyncKeyState(int vKey);
unsigned int MapVirtualKeyA(unsigned int uCode, unsigned int uMapType);

/* Runs at the start of every user32 call: hands new key-file lines to the hook, when this is
 * the thread that installed the newest hook and no line is being delivered already. */
static void pump(void)
{
    const char *path = getenv("WIN32_STUB_KEYS");
    if (!path || !*path) return;
    for (;;) {
        pthread_mutex_lock(&mu);
        if (!nhooks || delivering || !pthread_equal(hooks[nhooks - 1].thread, pthread_self())) break;
        char buf[256];
        struct stat st;
        ssize_t got = -1;
        int fd = open(path, O_RDONLY);
        if (fd >= 0 && fstat(fd, &st) == 0) {
            if (st.st_ino != keys_ino || st.st_size < keys_off) keys_off = 0;
            keys_ino = st.st_ino;
            got = pread(fd, buf, sizeof buf - 1, keys_off);
        }
        if (fd >= 0) close(fd);
        char *nl = got > 0 ? memchr(buf, '\n', got) : NULL;
        if (!nl) {
            if (got == (ssize_t)sizeof buf - 1) keys_off += got;  /* an overlong line is skipped */
            break;
        }
        *nl = 0;
        keys_off += nl - buf + 1;
        unsigned vk;
        int down = sscanf(buf, "down %u", &vk) == 1, up = !down && sscanf(buf, "up %u", &vk) == 1;
        if ((!down && !up) || vk > 255) { pthread_mutex_unlock(&mu); continue; }
        HOOKPROC proc = hooks[nhooks - 1].proc;
        delivering = 1;
        pthread_mutex_unlock(&mu);
        int alt = GetAsyncKeyState(0x12) & 0x8000;  /* no pump: delivering is set */
        KBDLLHOOKSTRUCT k = { vk, MapVirtualKeyA(vk, 0), (up ? 0x80u : 0) | (alt ? 0x20u : 0), now_ms(), 0 };
        int swallowed = (int)proc(0 /* HC_ACTION */, down ? 0x100 : 0x101, &k) != 0;
        pthread_mutex_lock(&mu);
        /* As on Windows, the key state changes after the hook has seen the key, and only when
         * the hook passed it on: a swallowed key reaches no program. */
        if (!swallowed) held[vk] = down;
        delivering = 0;
        pthread_mutex_unlock(&mu);
    }
    pthread_mutex_unlock(&mu);
}

#define ENTER() (pump(), pthread_mutex_lock(&mu))
#define LEAVE(v) do { pthread_mutex_unlock(&mu); return (v); } while (0)

intptr_t SetWindowsHookExA(int idHook, HOOKPROC lpfn, void *hmod, uint32_t dwThreadId)
{
    (void)hmod;
    ENTER();
    if (idHook != 13 /* WH_KEYBOARD_LL */ || !lpfn || dwThreadId != 0 || nhooks == 16) LEAVE(0);
    hooks[nhooks] = (Hook){ 0x1000 + ++hook_seq, lpfn, pthread_self() };
    LEAVE(hooks[nhooks++].id);
}

int UnhookWindowsHookEx(intptr_t hhk)
{
    ENTER();
    for (int i = 0; i < nhooks; i++)
        if ((uint32_t)hooks[i].id == (uint32_t)hhk) {
            memmove(hooks + i, hooks + i + 1, (--nhooks - i) * sizeof *hooks);
            LEAVE(1);
        }
    LEAVE(0);
}

intptr_t CallNextHookEx(intptr_t hhk, int nCode, uintptr_t wParam, intptr_t lParam)
{
    (void)hhk; (void)nCode; (void)wParam; (void)lParam;  /* no other hook in the chain */
    ENTER();
    LEAVE(0);
}

int GetAsyncKeyState(int vKey)
{
    /* A generic Shift/Ctrl/Alt and its left and right keys count as one another. */
    static const unsigned char same[][3] = { { 0x10, 0xA0, 0xA1 }, { 0x11, 0xA2, 0xA3 }, { 0x12, 0xA4, 0xA5 } };
    ENTER();
    int v = vKey & 0xFF, down = held[v];
    for (int i = 0; i < 3; i++) {
        if (v == same[i][0]) down |= held[same[i][1]] | held[same[i][2]];
        if (v == same[i][1]) down |= held[same[i][0]];
    }
    LEAVE(down ? 0x8000 : 0);
}

/* US keyboard: virtual key, scan code, character. The first match wins in each direction. */
static const unsigned char keymap[][3] = {
    { 0x1B, 0x01, 0x1B }, { 0x08, 0x0E, 0x08 }, { 0x09, 0x0F, 0x09 }, { 0x0D, 0x1C, 0x0D }, { 0x20, 0x39, ' ' },
    { 0x10, 0x2A, 0 }, { 0x10, 0x36, 0 }, { 0x11, 0x1D, 0 }, { 0x12, 0x38, 0 }, { 0xA0, 0x2A, 0 }, { 0xA1, 0x36, 0 },
    { 0xA2, 0x1D, 0 }, { 0xA3, 0x1D, 0 }, { 0xA4, 0x38, 0 }, { 0xA5, 0x38, 0 }, { 0x14, 0x3A, 0 }, { 0x90, 0x45, 0 },
    { 0x91, 0x46, 0 }, { 0x7A, 0x57, 0 }, { 0x7B, 0x58, 0 }, { 0x24, 0x47, 0 }, { 0x26, 0x48, 0 }, { 0x21, 0x49, 0 },
    { 0x25, 0x4B, 0 }, { 0x27, 0x4D, 0 }, { 0x23, 0x4F, 0 }, { 0x28, 0x50, 0 }, { 0x22, 0x51, 0 }, { 0x2D, 0x52, 0 },
    { 0x2E, 0x53, 0 }, { 0xBA, 0x27, ';' }, { 0xBB, 0x0D, '=' }, { 0xBC, 0x33, ',' }, { 0xBD, 0x0C, '-' },
    { 0xBE, 0x34, '.' }, { 0xBF, 0x35, '/' }, { 0xC0, 0x29, '`' }, { 0xDB, 0x1A, '[' }, { 0xDC, 0x2B, '\\' },
    { 0xDD, 0x1B, ']' }, { 0xDE, 0x28, '\'' }, { 0x67, 0x47, '7' }, { 0x68, 0x48, '8' }, { 0x69, 0x49, '9' },
    { 0x6D, 0x4A, '-' }, { 0x64, 0x4B, '4' }, { 0x65, 0x4C, '5' }, { 0x66, 0x4D, '6' }, { 0x6B, 0x4E, '+' },
    { 0x61, 0x4F, '1' }, { 0x62, 0x50, '2' }, { 0x63, 0x51, '3' }, { 0x60, 0x52, '0' }, { 0x6E, 0x53, '.' },
    { 0x6A, 0x37, '*' }, { 0x6F, 0x35, '/' }, { 0x5B, 0x5B, 0 }, { 0x5C, 0x5C, 0 }, { 0x5D, 0x5D, 0 },
    { 0xAD, 0x20, 0 }, { 0xAE, 0x2E, 0 }, { 0xAF, 0x30, 0 }, { 0xB0, 0x19, 0 }, { 0xB1, 0x10, 0 },
    { 0xB2, 0x24, 0 }, { 0xB3, 0x22, 0 },
};

static unsigned map_key(unsigned code, unsigned type)
{
    static const char row[] = "QWERTYUIOP\0\0\0\0ASDFGHJKL\0\0\0\0\0ZXCVBNM";  /* from scan code 0x10 */
    if (type == 0 || type == 2) {
        if (code >= 'A' && code <= 'Z') return type ? code : (unsigned)((const char *)memchr(row, (int)code, sizeof row - 1) - row) + 0x10;
        if (code >= '0' && code <= '9') return type ? code : code == '0' ? 0x0B : code - '0' + 1;
        if (code >= 0x70 && code <= 0x79) return type ? 0 : code - 0x70 + 0x3B;  /* F1-F10 */
        for (size_t i = 0; i < sizeof keymap / sizeof *keymap; i++)
            if (keymap[i][0] == code) return keymap[i][type ? 2 : 1];
    } else if (type == 1 || type == 3) {
        if (code >= 0x10 && code < 0x10 + sizeof row - 1 && row[code - 0x10]) return (unsigned char)row[code - 0x10];
        if (code >= 0x02 && code <= 0x0B) return code == 0x0B ? '0' : '0' + code - 1;
        if (code >= 0x3B && code <= 0x44) return code - 0x3B + 0x70;
        for (size_t i = 0; i < sizeof keymap / sizeof *keymap; i++)  /* type 3 tells left from right */
            if (keymap[i][1] == code && !(type == 3 && keymap[i][0] >= 0x10 && keymap[i][0] <= 0x12)) return keymap[i][0];
    }
    return 0;
}

unsigned int MapVirtualKeyA(unsigned int uCode, unsigned int uMapType)
{
    ENTER();
    LEAVE(map_key(uCode, uMapType));
}

void keybd_event(unsigned char bVk, unsigned char bScan, uint32_t dwFlags, uintptr_t dwExtraInfo)
{
    (void)bScan; (void)dwExtraInfo;
    ENTER();
    logline("key %u %s", bVk, dwFlags & 2 /* KEYEVENTF_KEYUP */ ? "up" : "down");
    pthread_mutex_unlock(&mu);
}

void mouse_event(uint32_t dwFlags, int32_t dx, int32_t dy, uint32_t dwData, uintptr_t dwExtraInfo)
{
    (void)dwData; (void)dwExtraInfo;
    ENTER();
    logline("mouse %u %d %d", dwFlags, dx, dy);
    pthread_mutex_unlock(&mu);
}

int SetCursorPos(short x, short y)  /* the program declares both as Short */
{
    ENTER();
    logline("cursor %d %d", x, y);
    LEAVE(1);
}

unsigned int SendInput(unsigned int nInputs, const INPUT *pInputs, int cbSize)
{
    ENTER();
    if (cbSize != (int)sizeof(INPUT) || !pInputs) LEAVE(0);  /* Windows rejects a wrong size */
    unsigned int done = 0;
    for (; done < nInputs; done++) {
        const INPUT *in = pInputs + done;
        if (in->type == 0)
            logline("mouse %u %d %d", in->u.mi.dwFlags, in->u.mi.dx, in->u.mi.dy);
        else if (in->type == 1) {
            unsigned vk = in->u.ki.dwFlags & 8 /* SCANCODE */ ? map_key(in->u.ki.wScan, 3) : in->u.ki.wVk;
            logline("key %u %s", vk, in->u.ki.dwFlags & 2 ? "up" : "down");
        }
    }
    LEAVE(done);
}

/* ---- windows */
HWND GetForegroundWindow(void) { ENTER(); load_desktop(); LEAVE(handle(0)); }

HWND GetActiveWindow(void)  /* the foreground window belongs to another program */
{
    ENTER();
    LEAVE(NULL);
}

int GetWindowTextLengthA(HWND h) { ENTER(); LEAVE((int)strlen(text_of(h))); }

static int copy_out(char *buf, int max, const char *s)
{
    if (!buf || max <= 0) return 0;
    int n = (int)strlen(s);
    if (n > max - 1) n = max - 1;
    memcpy(buf, s, n);
    buf[n] = 0;
    return n;
}

int GetWindowTextA(HWND h, char *buf, int max) { ENTER(); LEAVE(copy_out(buf, max, text_of(h))); }

int GetClassNameA(HWND h, char *buf, int max)
{
    ENTER();
    int i = win(h);
    LEAVE(i > 0 ? copy_out(buf, max, w[i].cls) : 0);
}

int IsWindowVisible(HWND h)
{
    ENTER();
    int i = win(h);
    LEAVE(i >= 0 && w[i].visible);
}

HWND GetWindow(HWND h, unsigned int cmd)
{
    ENTER();
    int i = win(h), r = -1;
    if (i == 0 && cmd == 5 /* GW_CHILD */ && nw > 1) r = 1;
    else if (i > 0) {
        switch (cmd) {
        case 0: r = 1; break;                      /* GW_HWNDFIRST */
        case 1: r = nw - 1; break;                 /* GW_HWNDLAST */
        case 2: r = i + 1 < nw ? i + 1 : -1; break; /* GW_HWNDNEXT */
        case 3: r = i - 1 >= 1 ? i - 1 : -1; break; /* GW_HWNDPREV */
        }
    }
    LEAVE(r < 0 || r == i ? NULL : handle(r));
}

int EnumChildWindows(HWND h, WNDENUMPROC proc, intptr_t lParam)
{
    ENTER();
    int n = win(h) == 0 ? nw - 1 : 0;
    pthread_mutex_unlock(&mu);
    for (int k = 1; k <= n && proc; k++)  /* the callback may call back into this library */
        if (!proc(handle(k), lParam)) break;
    return n > 0;
}

int GetWindowRect(HWND h, RECT *rc)
{
    ENTER();
    int i = win(h);
    if (i < 0 || !rc) LEAVE(0);
    *rc = rect_of(i);
    LEAVE(1);
}

HWND WindowFromPoint(int x, int y)  /* declared with two Integers */
{
    ENTER();
    load_desktop();
    for (int i = 1; i <= nw; i++) {  /* visible controls first, then the window itself */
        int k = i < nw ? i : 0;
        RECT r = rect_of(k);
        if ((k == 0 || w[k].visible) && x >= r.left && x < r.right && y >= r.top && y < r.bottom) LEAVE(handle(k));
    }
    LEAVE(NULL);
}

/* wParam and lParam are logged as 32-bit numbers: some declarations pass them as Integer. */
intptr_t SendMessageA(HWND h, unsigned int msg, uintptr_t wParam, intptr_t lParam)
{
    ENTER();
    logline("send \"%s\" %u %d %d", text_of(h), msg, (int32_t)wParam, (int32_t)lParam);
    LEAVE(0);
}

int PostMessageA(HWND h, unsigned int msg, uintptr_t wParam, intptr_t lParam)
{
    ENTER();
    logline("post \"%s\" %u %d %d", text_of(h), msg, (int32_t)wParam, (int32_t)lParam);
    LEAVE(win(h) >= 0);
}

int ShowWindow(HWND h, int nCmdShow)
{
    ENTER();
    int i = win(h), was = i >= 0 && w[i].visible;
    logline("show \"%s\" %d", text_of(h), nCmdShow);
    if (i >= 0) w[i].visible = nCmdShow != 0;  /* SW_HIDE */
    LEAVE(was);
}

static int to_front(HWND h)
{
    ENTER();
    logline("foreground \"%s\"", text_of(h));
    LEAVE(win(h) >= 0);
}

int SetForegroundWindow(HWND h) { return to_front(h); }
int BringWindowToTop(HWND h) { return to_front(h); }
int ReleaseCapture(void) { return 1; }  /* no window of this desktop holds the mouse */

/* ---- window regions: after a successful call the window owns the region, and a region it
 * held before is deleted, as on Windows. */
static struct { uint32_t hwnd; void *rgn; } owned[32];

int SetWindowRgn(HWND h, void *hRgn, int bRedraw)
{
    (void)bRedraw;
    RECT box;
    ENTER();
    if (!h || (hRgn && !GetRgnBox(hRgn, &box))) LEAVE(0);
    int i = 0;
    while (i < 32 && owned[i].hwnd && owned[i].hwnd != (uint32_t)(uintptr_t)h) i++;
    if (i == 32) LEAVE(0);
    if (owned[i].rgn && owned[i].rgn != hRgn) DeleteObject(owned[i].rgn);
    owned[i].hwnd = (uint32_t)(uintptr_t)h;
    owned[i].rgn = hRgn;
    LEAVE(1);
}
