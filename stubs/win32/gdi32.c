/* Stand-in for the Windows gdi32.dll (Calsarex under Mono on Linux): libgdi32.so.
 * It replaces the region functions the program calls: CreateRectRgn, CombineRgn and
 * DeleteObject, plus GetRgnBox, which the user32 stand-in's SetWindowRgn uses to check a handle.
 * Regions are real: each handle holds its area as y-x banded rectangles, the form Windows keeps,
 * and the results (NULLREGION, SIMPLEREGION, COMPLEXREGION, ERROR) follow from the rectangle
 * count. Nothing is drawn. The program's App.config maps "gdi32" here, because Mono's own
 * config sends it to libgdiplus, which has no regions. */
#include <pthread.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

typedef struct { int32_t left, top, right, bottom; } RECT;
typedef struct { int n, cap; RECT *r; } Rgn;   /* bands sorted by top, rects in a band by left */

enum { ERROR_ = 0, NULLREGION = 1, SIMPLEREGION = 2, COMPLEXREGION = 3 };
enum { RGN_AND = 1, RGN_OR, RGN_XOR, RGN_DIFF, RGN_COPY };
#define HBASE 0x10000  /* region handles are HBASE + slot */

static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;
static Rgn **slots;
static int nslots;

static Rgn *lookup(void *h)
{
    intptr_t i = (intptr_t)h - HBASE;
    return (i >= 0 && i < nslots) ? slots[i] : NULL;
}

static void push(Rgn *g, int l, int t, int r, int b)
{
    if (g->n == g->cap) {
        g->cap = g->cap ? g->cap * 2 : 8;
        g->r = realloc(g->r, g->cap * sizeof(RECT));
    }
    g->r[g->n++] = (RECT){ l, t, r, b };
}

static int complexity(const Rgn *g) { return g->n == 0 ? NULLREGION : g->n == 1 ? SIMPLEREGION : COMPLEXREGION; }

static int keep(int op, int a, int b)
{
    switch (op) {
    case RGN_AND: return a && b;
    case RGN_OR: return a || b;
    case RGN_XOR: return a != b;
    default: return a && !b;  /* RGN_DIFF */
    }
}

/* Appends band [y0,y1) holding the x-intervals of a (na rects) combined with those of b.
 * A band equal to the one just above it, and touching it, is merged into it. */
static void band(Rgn *out, int op, int y0, int y1, const RECT *a, int na, const RECT *b, int nb)
{
    int start = out->n, ka = 0, kb = 0, open = 0, x0 = 0;
    while (ka < 2 * na || kb < 2 * nb) {
        int xa = ka < 2 * na ? (ka & 1 ? a[ka / 2].right : a[ka / 2].left) : INT32_MAX;
        int xb = kb < 2 * nb ? (kb & 1 ? b[kb / 2].right : b[kb / 2].left) : INT32_MAX;
        int x = xa < xb ? xa : xb;
        if (xa == x) ka++;
        if (xb == x) kb++;
        int in = keep(op, ka & 1, kb & 1);
        if (in && !open) { open = 1; x0 = x; }
        else if (!in && open) { open = 0; push(out, x0, y0, x, y1); }
    }
    int n = out->n - start, p = start - 1;
    if (n == 0 || p < 0 || out->r[p].bottom != y0) return;
    int pstart = p;
    while (pstart > 0 && out->r[pstart - 1].top == out->r[p].top) pstart--;
    if (start - pstart != n) return;
    for (int i = 0; i < n; i++)
        if (out->r[pstart + i].left != out->r[start + i].left || out->r[pstart + i].right != out->r[start + i].right) return;
    for (int i = 0; i < n; i++) out->r[pstart + i].bottom = y1;
    out->n = start;
}

/* Sweeps both regions band by band from top to bottom. */
static void combine(Rgn *out, const Rgn *A, const Rgn *B, int op)
{
    int ia = 0, ib = 0, y = INT32_MIN;
    for (;;) {
        while (ia < A->n && A->r[ia].bottom <= y) ia++;
        while (ib < B->n && B->r[ib].bottom <= y) ib++;
        if (ia >= A->n && ib >= B->n) break;
        int ta = ia < A->n ? A->r[ia].top : INT32_MAX, tb = ib < B->n ? B->r[ib].top : INT32_MAX;
        int acta = ta <= y, actb = tb <= y;
        if (!acta && !actb) { y = ta < tb ? ta : tb; continue; }
        if (acta != actb) {  /* whole bands that the other region does not reach: kept or dropped as they are */
            const Rgn *S = acta ? A : B;
            int *ip = acta ? &ia : &ib, lim = acta ? tb : ta, e = *ip, f = *ip;
            while (e < S->n && (e > *ip || S->r[e].top == y) && S->r[e].bottom <= lim) {
                int t = S->r[e].top;
                while (e < S->n && S->r[e].top == t) e++;
            }
            if (e > *ip) {
                if (acta ? op != RGN_AND : op == RGN_OR || op == RGN_XOR) {
                    while (f < e && S->r[f].top == y) f++;
                    band(out, RGN_OR, y, S->r[*ip].bottom, S->r + *ip, f - *ip, NULL, 0);  /* may join the band above */
                    if (out->cap < out->n + e - f) out->r = realloc(out->r, (out->cap = out->n + e - f + 8) * sizeof(RECT));
                    memcpy(out->r + out->n, S->r + f, (e - f) * sizeof(RECT));
                    out->n += e - f;
                }
                y = S->r[e - 1].bottom;
                *ip = e;
                continue;
            }
        }
        int y1 = INT32_MAX;
        if (acta) { if (A->r[ia].bottom < y1) y1 = A->r[ia].bottom; } else if (ta < y1) y1 = ta;
        if (actb) { if (B->r[ib].bottom < y1) y1 = B->r[ib].bottom; } else if (tb < y1) y1 = tb;
        int ea = ia, eb = ib;
        if (acta) while (ea < A->n && A->r[ea].top == A->r[ia].top) ea++;
        if (actb) while (eb < B->n && B->r[eb].top == B->r[ib].top) eb++;
        band(out, op, y, y1, A->r + ia, ea - ia, B->r + ib, eb - ib);
        y = y1;
    }
}

void *CreateRectRgn(int x1, int y1, int x2, int y2)
{
    Rgn *g = calloc(1, sizeof *g);
    int l = x1 < x2 ? x1 : x2, r = x1 < x2 ? x2 : x1, t = y1 < y2 ? y1 : y2, b = y1 < y2 ? y2 : y1;
    if (l < r && t < b) push(g, l, t, r, b);
    pthread_mutex_lock(&mu);
    int i = 0;
    while (i < nslots && slots[i]) i++;
    if (i == nslots) slots = realloc(slots, ++nslots * sizeof *slots);
    slots[i] = g;
    pthread_mutex_unlock(&mu);
    return (void *)(intptr_t)(HBASE + i);
}

int CombineRgn(void *hDest, void *hSrc1, void *hSrc2, int mode)
{
    int res = ERROR_;
    pthread_mutex_lock(&mu);
    Rgn *d = lookup(hDest), *a = lookup(hSrc1), *b = lookup(hSrc2);
    if (d && a && mode >= RGN_AND && mode <= RGN_COPY && (mode == RGN_COPY || b)) {
        Rgn t = { 0, 0, NULL };
        if (mode == RGN_COPY) {
            for (int i = 0; i < a->n; i++) push(&t, a->r[i].left, a->r[i].top, a->r[i].right, a->r[i].bottom);
        } else
            combine(&t, a, b, mode);
        free(d->r);
        *d = t;
        res = complexity(d);
    }
    pthread_mutex_unlock(&mu);
    return res;
}

int GetRgnBox(void *hrgn, RECT *box)
{
    int res = ERROR_;
    pthread_mutex_lock(&mu);
    Rgn *g = lookup(hrgn);
    if (g && box) {
        RECT e = { 0, 0, 0, 0 };
        if (g->n) {
            e = g->r[0];
            e.bottom = g->r[g->n - 1].bottom;
            for (int i = 0; i < g->n; i++) {
                if (g->r[i].left < e.left) e.left = g->r[i].left;
                if (g->r[i].right > e.right) e.right = g->r[i].right;
            }
        }
        *box = e;
        res = complexity(g);
    }
    pthread_mutex_unlock(&mu);
    return res;
}

int DeleteObject(void *h)
{
    pthread_mutex_lock(&mu);
    Rgn *g = lookup(h);
    if (g) {
        free(g->r);
        free(g);
        slots[(intptr_t)h - HBASE] = NULL;
    }
    pthread_mutex_unlock(&mu);
    return g != NULL;
}
