/* STAND-IN for drfilter.dll, the paint program's native filter library (a Windows DLL), built as
   libdrfilter.so: only the functions that the filters declare. */
#include <math.h>



/* ---- Fast_BlurChannel (used by 006) ---- */

/* Box average of radius r along one line of n bytes, step apart; ends clamped to the edge byte. */
static void box_line(const unsigned char *src, unsigned char *dst, int n, int step, int r)
{
    int d = 2 * r + 1, i;
    long sum = 0;
    for (i = -r; i <= r; i++)
        sum += src[(i < 0 ? 0 : i >= n ? n - 1 : i) * step];
    for (i = 0; i < n; i++) {
        int in = i + r + 1, out = i - r;
        dst[i * step] = (unsigned char)((sum + d / 2) / d);
        sum += src[(in >= n ? n - 1 : in) * step] - src[(out < 0 ? 0 : out) * step];
    }
}

/* Box blur of radius value: buf holds h runs of w contiguous bytes; a pass along the runs goes
   into buf2 (scratch), then a pass across them into buf3. */
void Fast_BlurChannel(unsigned char *buf, unsigned char *buf2, unsigned char *buf3, int w, int h, int value)
{
    int i;
    for (i = 0; i < h; i++)
        box_line(buf + (long)i * w, buf2 + (long)i * w, w, 1, value);
    for (i = 0; i < w; i++)
        box_line(buf2 + i, buf3 + i, h, w, value);
}




/* ---- noise2, noise3 (used by 007) ---- */

