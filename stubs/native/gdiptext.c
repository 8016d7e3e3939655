/* Stand-in for libgdiplus's GdipDrawString (Mono's Graphics.DrawString), put in front of the library's own by the
   Mono config that stubs/printer.sh writes. libgdiplus 6.1 clips the text to its layout rectangle converted from the
   page unit, but lays the text out and places it without that conversion, so text drawn in millimetres (S001's print
   pages, in the preview and on the printer) lands in the wrong place or is clipped away. Here the rectangle is
   converted to the device's unit and drawn with that page unit; the page unit and scale are then put back. */
#include <dlfcn.h>

typedef struct { float X, Y, Width, Height; } RectF;
typedef struct { int backend; void *ct; } Graphics;     /* the first members of libgdiplus's graphics */

static void *gdiplus(const char *name)
{
    static void *lib;

    if (!lib)
        lib = dlopen("libgdiplus.so.0", RTLD_LAZY);
    return dlsym(lib, name);
}

int GdipDrawString(Graphics *g, const void *s, int n, const void *font, const RectF *rc, const void *format, void *brush)
{
    int (*draw)(Graphics *, const void *, int, const void *, const RectF *, const void *, void *) = gdiplus("GdipDrawString");
    int (*getUnit)(Graphics *, int *) = gdiplus("GdipGetPageUnit"), (*setUnit)(Graphics *, int) = gdiplus("GdipSetPageUnit");
    int (*getScale)(Graphics *, float *) = gdiplus("GdipGetPageScale"), (*setScale)(Graphics *, float) = gdiplus("GdipSetPageScale");
    int (*getDpi)(Graphics *, float *) = gdiplus("GdipGetDpiX");
    void *(*target)(void *) = gdiplus("cairo_get_target");
    int (*surfaceType)(void *) = gdiplus("cairo_surface_get_type");
    /* page units per inch, by GpUnit: World, Display, Pixel, Point, Inch, Document, Millimeter */
    float perInch[] = { 0, 0, 0, 72, 1, 300, 25.4f }, page, dpi, k;
    int unit, ps, r;
    RectF d;

    getUnit(g, &unit);
    getScale(g, &page);
    getDpi(g, &dpi);
    ps = g->backend == 0 && surfaceType(target(g->ct)) == 2;    /* a PostScript surface counts in points */
    perInch[0] = perInch[2] = dpi;
    perInch[1] = ps ? 100 : dpi;
    k = unit >= 0 && unit <= 6 ? page * (ps ? 72 : dpi) / perInch[unit] : 1;
    if (g->backend != 0 || k == 1)
        return draw(g, s, n, font, rc, format, brush);
    d.X = rc->X * k;
    d.Y = rc->Y * k;
    d.Width = rc->Width * k;
    d.Height = rc->Height * k;
    setUnit(g, ps ? 3 : 2);
    setScale(g, 1);
    r = draw(g, s, n, font, &d, format, brush);
    setUnit(g, unit);
    setScale(g, page);
    return r;
}
