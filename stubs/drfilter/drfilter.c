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

/* Gradient noise: each whole-number lattice point gets a unit gradient chosen by a hash of its
   coordinates; a point's value blends, with the smooth step 6t^5 - 15t^4 + 10t^3, the gradients'
   dot products with its offsets from the corners of its cell. So it is 0 on the lattice, smooth
   between, the same for the same point, and scaled to about -1..1 (clamped there). */
static unsigned int lattice_hash(int x, int y, int z)
{
    unsigned int h = (unsigned int)x * 73856093u ^ (unsigned int)y * 19349663u ^ (unsigned int)z * 83492791u;
    h ^= h >> 16; h *= 0x7feb352du; h ^= h >> 15; h *= 0x846ca68bu; h ^= h >> 16;
    return h;
}

static float fade(float t) { return t * t * t * (t * (t * 6 - 15) + 10); }
static float lerp(float t, float a, float b) { return a + t * (b - a); }
static float clamp1(float v) { return v > 1 ? 1 : v < -1 ? -1 : v; }

static float grad2(int x, int y, float dx, float dy)
{
    /* eight directions, 45 degrees apart */
    static const float g[8][2] = { {1, 0}, {0.70710678f, 0.70710678f}, {0, 1}, {-0.70710678f, 0.70710678f},
                                   {-1, 0}, {-0.70710678f, -0.70710678f}, {0, -1}, {0.70710678f, -0.70710678f} };
    const float *v = g[lattice_hash(x, y, 0) & 7];
    return v[0] * dx + v[1] * dy;
}

static float grad3(int x, int y, int z, float dx, float dy, float dz)
{
    /* the twelve directions to the edge middles of a cube */
    static const signed char g[12][3] = { {1, 1, 0}, {-1, 1, 0}, {1, -1, 0}, {-1, -1, 0}, {1, 0, 1}, {-1, 0, 1},
                                          {1, 0, -1}, {-1, 0, -1}, {0, 1, 1}, {0, -1, 1}, {0, 1, -1}, {0, -1, -1} };
    const signed char *v = g[lattice_hash(x, y, z) % 12];
    return (v[0] * dx + v[1] * dy + v[2] * dz) * 0.70710678f;
}

float noise2(float vec[2])
{
    float fx = floorf(vec[0]), fy = floorf(vec[1]);
    int x = (int)fx, y = (int)fy;
    float dx = vec[0] - fx, dy = vec[1] - fy, u = fade(dx), v = fade(dy);
    float a = lerp(u, grad2(x, y, dx, dy), grad2(x + 1, y, dx - 1, dy));
    float b = lerp(u, grad2(x, y + 1, dx, dy - 1), grad2(x + 1, y + 1, dx - 1, dy - 1));
    return clamp1(lerp(v, a, b) * 1.41421356f);
}

float noise3(float vec[3])
{
    float fx = floorf(vec[0]), fy = floorf(vec[1]), fz = floorf(vec[2]);
    int x = (int)fx, y = (int)fy, z = (int)fz;
    float dx = vec[0] - fx, dy = vec[1] - fy, dz = vec[2] - fz, u = fade(dx), v = fade(dy), w = fade(dz);
    float a = lerp(u, grad3(x, y, z, dx, dy, dz), grad3(x + 1, y, z, dx - 1, dy, dz));
    float b = lerp(u, grad3(x, y + 1, z, dx, dy - 1, dz), grad3(x + 1, y + 1, z, dx - 1, dy - 1, dz));
    float c = lerp(u, grad3(x, y, z + 1, dx, dy, dz - 1), grad3(x + 1, y, z + 1, dx - 1, dy, dz - 1));
    float d = lerp(u, grad3(x, y + 1, z + 1, dx, dy - 1, dz - 1), grad3(x + 1, y + 1, z + 1, dx - 1, dy - 1, dz - 1));
    return clamp1(lerp(w, lerp(v, a, b), lerp(v, c, d)) * 1.15470054f);
}

