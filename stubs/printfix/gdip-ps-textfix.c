/*
 * gdip-ps-textfix.so - LD_PRELOAD shim for libgdiplus 6.x (Pango text backend), preloaded into
 * the program by start.sh and tests/run.sh so that its printouts come out as laid out.
 *
 * Problem: when Mono prints (PrintDocument -> PrintingServicesUnix -> libgdiplus
 * GdipGetPostScriptGraphicsContext), shapes go through gdip_unitx_convgr() and are
 * converted from the page unit (Display = 1/100 in) to cairo points (1/72 in), but
 * pango_DrawString/MeasureString/MeasureCharacterRanges (text-pango.c) lay the text
 * out and position it with the raw page-unit numbers (gdip_cairo_move_to(..., FALSE, ...))
 * and a Pango context at Pango's default 96 dpi.  On the PostScript surface (1 unit =
 * 1 pt) text therefore lands at 100/72 of its position and is 96/72 too large, while the
 * layout-rect clip IS converted, so text given a RectangleF is clipped away.
 *
 * Fix: only while libgdiplus lays out text on a cairo PostScript surface, scale the
 * cairo CTM by k = 72/UPI (points per page unit) inside libgdiplus's own
 * cairo_save()/cairo_restore() pair and set the Pango resolution to UPI, so the text
 * layout, its position, wrap width and measured sizes are all in page units, exactly
 * like shapes.  The (already converted) clip rectangle that pango_DrawString adds in
 * that window is divided by k so it is not converted twice.
 * Nothing else (screen, bitmaps, print preview, shapes) is touched.
 *
 * UPI = page units per inch of the printer Graphics; default 100 (GraphicsUnit.Display,
 * what PrintDocument hands to PrintPage).  Override with GDIP_PS_TEXT_UPI (e.g. 72 for
 * GraphicsUnit.Point, 300 for Document).  GDIP_PS_TEXT_UPI=0 disables the shim.
 *
 * Build: gcc -shared -fPIC -O2 -o gdip-ps-textfix.so gdip-ps-textfix.c -ldl
 * Use:   LD_PRELOAD=/path/gdip-ps-textfix.so mono Program.exe
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdlib.h>
#include <string.h>

typedef struct _cairo cairo_t;
typedef struct _cairo_surface cairo_surface_t;
typedef struct _PangoContext PangoContext;
#define CAIRO_SURFACE_TYPE_PS 2

static void *lib (const char *soname)
{
	return dlopen (soname, RTLD_LAZY | RTLD_LOCAL); /* already loaded by libgdiplus */
}
#define REAL(ret, name, args, soname) \
	static ret (*real_##name) args; \
	if (!real_##name) real_##name = (ret (*) args) dlsym (lib (soname), #name)

static __thread cairo_t *scaled_cr; /* cr currently scaled for a text layout */
static __thread int depth;          /* libgdiplus cairo_save nesting since then */
static __thread double k;           /* cairo points per page unit */

static double upi (void)
{
	static double v = -1;
	if (v < 0) {
		const char *s = getenv ("GDIP_PS_TEXT_UPI");
		v = (s && *s) ? atof (s) : 100.0;
	}
	return v;
}

/* was the caller libgdiplus itself (not pango's renderer, not the app)? */
static int from_gdiplus (void *ret)
{
	Dl_info i;
	return dladdr (ret, &i) && i.dli_fname && strstr (i.dli_fname, "libgdiplus");
}

void pango_cairo_update_context (cairo_t *cr, PangoContext *ctx)
{
	REAL (void, pango_cairo_update_context, (cairo_t *, PangoContext *), "libpangocairo-1.0.so.0");
	REAL (cairo_surface_t *, cairo_get_target, (cairo_t *), "libcairo.so.2");
	REAL (int, cairo_surface_get_type, (cairo_surface_t *), "libcairo.so.2");
	REAL (void, cairo_scale, (cairo_t *, double, double), "libcairo.so.2");
	REAL (void, pango_cairo_context_set_resolution, (PangoContext *, double), "libpangocairo-1.0.so.0");

	if (upi () > 0 && cr && ctx && from_gdiplus (__builtin_return_address (0))
	    && real_cairo_surface_get_type (real_cairo_get_target (cr)) == CAIRO_SURFACE_TYPE_PS) {
		if (scaled_cr != cr) {           /* once per layout (vertical text calls us twice) */
			k = 72.0 / upi ();
			real_cairo_scale (cr, k, k);
			scaled_cr = cr;
			depth = 0;
		}
		real_pango_cairo_context_set_resolution (ctx, upi ());
	}
	real_pango_cairo_update_context (cr, ctx);
}

void cairo_rectangle (cairo_t *cr, double x, double y, double w, double h)
{
	REAL (void, cairo_rectangle, (cairo_t *, double, double, double, double), "libcairo.so.2");
	/* pango_DrawString's layout-rect clip: gdip_cairo_rectangle already converted it to points */
	if (cr == scaled_cr && from_gdiplus (__builtin_return_address (0))) {
		x /= k; y /= k; w /= k; h /= k;
	}
	real_cairo_rectangle (cr, x, y, w, h);
}

void cairo_save (cairo_t *cr)
{
	REAL (void, cairo_save, (cairo_t *), "libcairo.so.2");
	if (cr == scaled_cr && from_gdiplus (__builtin_return_address (0)))
		depth++;
	real_cairo_save (cr);
}

void cairo_restore (cairo_t *cr)
{
	REAL (void, cairo_restore, (cairo_t *), "libcairo.so.2");
	if (cr == scaled_cr && from_gdiplus (__builtin_return_address (0))) {
		if (depth > 0)
			depth--;
		else
			scaled_cr = NULL;        /* libgdiplus's own restore undid our scale */
	}
	real_cairo_restore (cr);
}
