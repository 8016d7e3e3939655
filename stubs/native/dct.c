/* Stand-in for dct.dll, the discriminator's image library (src/Module_USB_Const.vb), which
   Class_Sokutei.Gazou_to_DIB_B calls for the CF-card images of batch receive.
   Plane layout, shared with the discriminator stand-in (?CFFILE, stubs/Devices/Pictures.vb): Y, U, V, R, G
   and B are each cols*rows bytes, one byte a pixel, row by row; U and V are given for every pixel.
   A null pointer is a plane the caller does not use. */
#include <string.h>

static unsigned char clip(double x)
{
    return x < 0 ? 0 : x > 255 ? 255 : (unsigned char)(x + 0.5);
}

/* The usual (full-range BT.601) YUV to RGB conversion, pixel by pixel; iV is not used. */
void YUVtoRGB(const unsigned char *y, const unsigned char *u, const unsigned char *v,
              unsigned char *r, unsigned char *g, unsigned char *b, int cols, int rows, int iV)
{
    for (int i = 0; i < cols * rows; i++) {
        double cb = u[i] - 128.0, cr = v[i] - 128.0;

        r[i] = clip(y[i] + 1.402 * cr);
        g[i] = clip(y[i] - 0.344136 * cb - 0.714136 * cr);
        b[i] = clip(y[i] + 1.772 * cb);
    }
}

/* A plain stand-in: the device's compression cannot be had, and the discriminator stand-in sends the planes
   uncompressed. Y is copied into R or, with U, V, G and B given, converted to RGB as above; quality, iSyurui
   and iV are not used. */
void Expand(const unsigned char *y, const unsigned char *u, const unsigned char *v,
            unsigned char *r, unsigned char *g, unsigned char *b,
            int quality, int cols, int rows, int iSyurui, int iV)
{
    if (u && v && g && b)
        YUVtoRGB(y, u, v, r, g, b, cols, rows, iV);
    else
        memcpy(r, y, (size_t)cols * rows);
}
