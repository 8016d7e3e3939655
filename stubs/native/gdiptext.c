/* Stand-in for libgdiplus's GdipDrawString and GdipDrawImageRectRect (Mono's Graphics.DrawString, and DrawImage with
   a source rectangle), put in front of the library's own by the Mono config that stubs/printer.sh writes. libgdiplus
   6.1 clips text to its layout rectangle converted from the page unit, but lays the text out and places it without
   that conversion, and draws an image part at its destination rectangle taken as pixels; so text and images drawn in
   millimetres (S001's print pages, in the preview and on the printer) land in the wrong place. Here the rectangle is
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

static int (*getUnit)(Graphics *, int *), (*setUnit)(Graphics *, int);
static int (*getScale)(Graphics *, float *), (*setScale)(Graphics *, float);

/* The factor from page units to the device's unit, which it then sets; 1 where nothing is to be converted. */
static float toDevice(Graphics *g, int *unit, float *page)
{
    int (*getDpi)(Graphics *, float *) = gdiplus("GdipGetDpiX");
    void *(*target)(void *) = gdiplus("cairo_get_target");
    int (*surfaceType)(void *) = gdiplus("cairo_surface_get_type");
    /* page units per inch, by GpUnit: World, Display, Pixel, Point, Inch, Document, Millimeter */
    float perInch[] = { 0, 0, 0, 72, 1, 300, 25.4f }, dpi, k;
    int ps;

    getUnit = gdiplus("GdipGetPageUnit");
    setUnit = gdiplus("GdipSetPageUnit");
    getScale = gdiplus("GdipGetPageScale");
    setScale = gdiplus("GdipSetPageScale");
    getUnit(g, unit);
    getScale(g, page);
    getDpi(g, &dpi);
    ps = g->backend == 0 && surfaceType(target(g->ct)) == 2;    /* a PostScript surface counts in points */
    perInch[0] = perInch[2] = dpi;
    perInch[1] = ps ? 100 : dpi;
    k = *unit >= 0 && *unit <= 6 ? *page * (ps ? 72 : dpi) / perInch[*unit] : 1;
    if (g->backend != 0 || k == 1)
        return 1;
    setUnit(g, ps ? 3 : 2);
    setScale(g, 1);
    return k;
}

static void back(Graphics *g, int unit, float page)
{
    setUnit(g, unit);
    setScale(g, page);
}

int GdipDrawString(Graphics *g, const void *s, int n, const void *font, const RectF *rc, const void *format, void *brush)
{
    int (*draw)(Graphics *, const void *, int, const void *, const RectF *, const void *, void *) = gdiplus("GdipDrawString");
    int unit, r;
    float page, k = toDevice(g, &unit, &page);
    RectF d;

    if (k == 1)
        return draw(g, s, n, font, rc, format, brush);
    d.X = rc->X * k;
    d.Y = rc->Y * k;
    d.Width = rc->Width * k;
    d.Height = rc->Height * k;
    r = draw(g, s, n, font, &d, format, brush);
    back(g, unit, page);
    return r;
}

int GdipDrawImageRectRect(Graphics *g, void *image, float x, float y, float w, float h, float sx, float sy, float sw,
                          float sh, int srcUnit, const void *attributes, void *abort, void *data)
{
    int (*draw)(Graphics *, void *, float, float, float, float, float, float, float, float, int, const void *, void *,
                void *) = gdiplus("GdipDrawImageRectRect");
    int unit, r;
    float page, k = toDevice(g, &unit, &page);

    r = draw(g, image, x * k, y * k, w * k, h * k, sx, sy, sw, sh, srcUnit, attributes, abort, data);
    if (k != 1)
        back(g, unit, page);
    return r;
}
