/*
 * Stand-in for the native Windows TIFF imaging library Tifftek2.DLL (also spelt TIFFTEK2.DLL) and
 * for kernel32's RtlMoveMemory, as the two victor.vb files declare them. Built over libtiff, with
 * libgdiplus for the bitmap handle; mapped in each exe's .config with <dllmap>.
 *
 * imgdes: ibuff holds the rows bottom-up (last image row first), buffwidth bytes each (rounded up to
 * 4); 1-bit rows have 1 = white, 24-bit pixels are B,G,R. bmh is a BITMAPINFOHEADER followed by the
 * palette (palette points at it). hBitmap is a copy of a libgdiplus GpBitmap that
 * Image.FromHbitmap clones. Every address handed out lies below 2 GB, since the callers keep them
 * in 32-bit Integers. Status: 0 = success, negative = error.
 */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <malloc.h>
#include <math.h>
#include <sys/mman.h>
#include <tiffio.h>

#define ERR_ARGS -1
#define ERR_OPEN -2
#define ERR_PAGE -3
#define ERR_READ -4
#define ERR_WRITE -5
#define ERR_MEMORY -6

typedef struct {
    int32_t ibuff, stx, sty, endx, endy, buffwidth, palette, colors, imgtype, bmh, hBitmap;
} imgdes;

typedef struct {
    int32_t ByteOrder, width, length, BitsPSample, comp, SamplesPPixel, PhotoInt, PlanarCfg, vbitcount;
} TiffData;

typedef struct {
    uint32_t biSize;
    int32_t biWidth, biHeight;
    uint16_t biPlanes, biBitCount;
    uint32_t biCompression, biSizeImage;
    int32_t biXPelsPerMeter, biYPelsPerMeter;
    uint32_t biClrUsed, biClrImportant;
} BITMAPINFOHEADER;

/* libgdiplus */
extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);
extern int GdipSetImagePalette(void *image, const void *palette);
extern int GdipDisposeImage(void *image);
extern int GdiplusStartup(uintptr_t *token, const void *input, void *output);
#define FORMAT_1BPP 0x00030101
#define FORMAT_8BPP 0x00030803
#define FORMAT_32BPP_ARGB 0x0026200A

/* Blocks below 2 GB; the size is kept in the 16 bytes before the block. */
static void *lowalloc(size_t size)
{
    size_t total = size + 16;
    char *p = mmap(NULL, total, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
    if (p == MAP_FAILED)
        return NULL;
    *(size_t *)p = total;
    return p + 16;
}

static void lowfree(void *block)
{
    if (block) {
        char *p = (char *)block - 16;
        munmap(p, *(size_t *)p);
    }
}

#define PTR(a) ((unsigned char *)(uintptr_t)(uint32_t)(a))

/* The GpBitmap behind each hBitmap, with the pixels it was made from, by bmh address. */
typedef struct handle {
    int32_t bmh;
    void *bitmap, *pixels, *copy;
    struct handle *next;
} handle;
static handle *handles;

static void drop_handle(int32_t bmh)
{
    handle **h = &handles;
    while (*h) {
        if ((*h)->bmh == bmh) {
            handle *d = *h;
            *h = d->next;
            GdipDisposeImage(d->bitmap);
            free(d->pixels);
            lowfree(d->copy);
            free(d);
            return;
        }
        h = &(*h)->next;
    }
}

static BITMAPINFOHEADER *header(const imgdes *img) { return (BITMAPINFOHEADER *)PTR(img->bmh); }
static int width(const imgdes *img) { return img->endx - img->stx + 1; }
static int height(const imgdes *img) { return img->endy - img->sty + 1; }
static int bpp(const imgdes *img) { return img->bmh ? header(img)->biBitCount : 0; }
/* Image row y, counted from the top. */
static unsigned char *row(const imgdes *img, int y) { return PTR(img->ibuff) + (size_t)(height(img) - 1 - y) * img->buffwidth; }
static uint32_t *pal(const imgdes *img) { return (uint32_t *)PTR(img->palette); }

/* Remakes hBitmap from the current pixels, at the image's own depth. */
static int make_hbitmap(imgdes *img)
{
    int w = width(img), h = height(img), b = bpp(img), y, x, status;
    int stride = b == 24 ? w * 4 : img->buffwidth;
    int format = b == 1 ? FORMAT_1BPP : b == 8 ? FORMAT_8BPP : FORMAT_32BPP_ARGB;
    unsigned char *pixels = calloc((size_t)stride, h);
    void *bitmap = NULL;
    handle *hd;
    if (!pixels)
        return ERR_MEMORY;
    drop_handle(img->bmh);
    img->hBitmap = 0;
    for (y = 0; y < h; y++) {
        unsigned char *s = row(img, y), *d = pixels + (size_t)y * stride;
        if (b == 24)
            for (x = 0; x < w; x++, s += 3, d += 4) {
                d[0] = s[0]; d[1] = s[1]; d[2] = s[2]; d[3] = 255;
            }
        else
            memcpy(d, s, img->buffwidth);
    }
    status = GdipCreateBitmapFromScan0(w, h, stride, format, pixels, &bitmap);
    if (status == 18) { /* GDI+ not started yet */
        uintptr_t token;
        uint32_t input[6] = {1, 0, 0, 0, 0, 0};
        GdiplusStartup(&token, input, NULL);
        status = GdipCreateBitmapFromScan0(w, h, stride, format, pixels, &bitmap);
    }
    if (status != 0) {
        free(pixels);
        return ERR_MEMORY;
    }
    if (b <= 8) {
        uint32_t *cp = malloc(8 + 4 * img->colors);
        int i;
        cp[0] = b == 8 && img->colors == 256 ? 2 : 0; /* flags */
        cp[1] = img->colors;
        for (i = 0; i < img->colors; i++)
            cp[2 + i] = 0xFF000000 | (pal(img)[i] & 0xFFFFFF);
        GdipSetImagePalette(bitmap, cp);
        free(cp);
    }
    hd = calloc(1, sizeof(handle));
    hd->bmh = img->bmh;
    hd->bitmap = bitmap;
    hd->pixels = pixels;
    hd->copy = lowalloc(malloc_usable_size(bitmap));
    memcpy(hd->copy, bitmap, malloc_usable_size(bitmap));
    hd->next = handles;
    handles = hd;
    img->hBitmap = (int32_t)(uintptr_t)hd->copy;
    return 0;
}

static void grey_palette(imgdes *img)
{
    int i, n = img->colors;
    for (i = 0; i < n; i++) {
        uint32_t v = n == 2 ? i * 255 : i * 255 / (n - 1);
        pal(img)[i] = v | v << 8 | v << 16;
    }
}

void freeimage(imgdes *image)
{
    if (image->bmh)
        drop_handle(image->bmh);
    lowfree(PTR(image->ibuff));
    lowfree(PTR(image->bmh));
    memset(image, 0, sizeof(imgdes));
}

int allocimage(imgdes *image, int wid, int leng, int BPPixel)
{
    BITMAPINFOHEADER *bh;
    int colors = BPPixel <= 8 ? 1 << BPPixel : 0;
    void *buff, *bmh;
    if (wid <= 0 || leng <= 0 || (BPPixel != 1 && BPPixel != 8 && BPPixel != 24))
        return ERR_ARGS;
    memset(image, 0, sizeof(imgdes));
    image->buffwidth = ((wid * BPPixel + 31) / 32) * 4;
    buff = lowalloc((size_t)image->buffwidth * leng);
    bmh = lowalloc(sizeof(BITMAPINFOHEADER) + 4 * 256);
    if (!buff || !bmh) {
        lowfree(buff);
        lowfree(bmh);
        memset(image, 0, sizeof(imgdes));
        return ERR_MEMORY;
    }
    image->ibuff = (int32_t)(uintptr_t)buff;
    image->bmh = (int32_t)(uintptr_t)bmh;
    image->palette = image->bmh + sizeof(BITMAPINFOHEADER);
    image->endx = wid - 1;
    image->endy = leng - 1;
    image->colors = colors;
    image->imgtype = BPPixel;
    bh = bmh;
    bh->biSize = sizeof(BITMAPINFOHEADER);
    bh->biWidth = wid;
    bh->biHeight = leng;
    bh->biPlanes = 1;
    bh->biBitCount = BPPixel;
    bh->biSizeImage = image->buffwidth * leng;
    bh->biClrUsed = colors;
    if (colors)
        grey_palette(image);
    return make_hbitmap(image);
}

static TIFF *open_page(const char *filename, int page)
{
    TIFF *tif;
    if (!filename || page < 0)
        return NULL;
    tif = TIFFOpen(filename, "r");
    if (tif && !TIFFSetDirectory(tif, (tdir_t)page)) {
        TIFFClose(tif);
        return NULL;
    }
    return tif;
}

static int page_error(const char *filename)
{
    TIFF *tif = filename ? TIFFOpen(filename, "r") : NULL;
    if (!tif)
        return ERR_OPEN;
    TIFFClose(tif);
    return ERR_PAGE;
}

int tiffgetpageinfo(const char *filename, int *totalpages, int *pagearray, int arrayelems)
{
    TIFF *tif = filename ? TIFFOpen(filename, "r") : NULL;
    int n = 0;
    *totalpages = 0;
    if (!tif)
        return ERR_OPEN;
    do {
        if (n < arrayelems)
            pagearray[n] = n;
        n++;
    } while (TIFFReadDirectory(tif));
    TIFFClose(tif);
    *totalpages = n;
    return 0;
}

static int bitcount(uint16_t bits, uint16_t samples, uint16_t photo)
{
    if (samples == 1 && bits == 1)
        return 1;
    if (samples == 1 && photo != PHOTOMETRIC_RGB)
        return 8;
    return 24;
}

int tiffinfopagebyindex(const char *filename, TiffData *tdat, int pageIndex)
{
    TIFF *tif = open_page(filename, pageIndex);
    uint32_t w = 0, h = 0;
    uint16_t bits = 1, samples = 1, comp = 1, photo = 0, planar = 1;
    if (!tif)
        return page_error(filename);
    TIFFGetField(tif, TIFFTAG_IMAGEWIDTH, &w);
    TIFFGetField(tif, TIFFTAG_IMAGELENGTH, &h);
    TIFFGetFieldDefaulted(tif, TIFFTAG_BITSPERSAMPLE, &bits);
    TIFFGetFieldDefaulted(tif, TIFFTAG_SAMPLESPERPIXEL, &samples);
    TIFFGetFieldDefaulted(tif, TIFFTAG_COMPRESSION, &comp);
    TIFFGetField(tif, TIFFTAG_PHOTOMETRIC, &photo);
    TIFFGetFieldDefaulted(tif, TIFFTAG_PLANARCONFIG, &planar);
    tdat->ByteOrder = TIFFIsBigEndian(tif) ? 0x4D4D : 0x4949;
    tdat->width = w;
    tdat->length = h;
    tdat->BitsPSample = bits;
    tdat->comp = comp;
    tdat->SamplesPPixel = samples;
    tdat->PhotoInt = photo;
    tdat->PlanarCfg = planar;
    tdat->vbitcount = bitcount(bits, samples, photo);
    TIFFClose(tif);
    return 0;
}

int tiffgetxyresolutionpagebyindex(const char *filename, int *xres, int *yres, int *resunit, int targetpage)
{
    TIFF *tif = open_page(filename, targetpage);
    float x = 0, y = 0;
    uint16_t unit = RESUNIT_INCH;
    if (!tif)
        return page_error(filename);
    TIFFGetField(tif, TIFFTAG_XRESOLUTION, &x);
    TIFFGetField(tif, TIFFTAG_YRESOLUTION, &y);
    TIFFGetFieldDefaulted(tif, TIFFTAG_RESOLUTIONUNIT, &unit);
    TIFFClose(tif);
    if (unit == RESUNIT_CENTIMETER) {
        x *= 2.54f;
        y *= 2.54f;
    }
    *xres = (int)lroundf(x);
    *yres = (int)lroundf(y);
    *resunit = RESUNIT_INCH;
    return 0;
}

static int32_t set_xres, set_yres, set_unit = RESUNIT_INCH;

void tiffsetxyresolution(int xres, int yres, int resunit)
{
    set_xres = xres;
    set_yres = yres;
    set_unit = resunit >= RESUNIT_NONE && resunit <= RESUNIT_CENTIMETER ? resunit : RESUNIT_INCH;
}

int loadtifpagebyindex(const char *filename, imgdes *resimg, int pageIndex)
{
    TIFF *tif = open_page(filename, pageIndex);
    uint32_t w = 0, h = 0, y, x;
    uint16_t bits = 1, samples = 1, photo = 0, planar = 1;
    int b, status = 0;
    if (!tif)
        return page_error(filename);
    TIFFGetField(tif, TIFFTAG_IMAGEWIDTH, &w);
    TIFFGetField(tif, TIFFTAG_IMAGELENGTH, &h);
    TIFFGetFieldDefaulted(tif, TIFFTAG_BITSPERSAMPLE, &bits);
    TIFFGetFieldDefaulted(tif, TIFFTAG_SAMPLESPERPIXEL, &samples);
    TIFFGetField(tif, TIFFTAG_PHOTOMETRIC, &photo);
    TIFFGetFieldDefaulted(tif, TIFFTAG_PLANARCONFIG, &planar);
    b = bitcount(bits, samples, photo);
    if (!resimg->buffwidth || bpp(resimg) != b || width(resimg) != (int)w || height(resimg) != (int)h) {
        TIFFClose(tif);
        return ERR_ARGS;
    }
    if (b == 1 || (b == 8 && bits == 8 && planar == PLANARCONFIG_CONTIG)) {
        tmsize_t size = TIFFScanlineSize(tif);
        unsigned char *line = malloc(size);
        for (y = 0; y < h && status == 0; y++) {
            if (TIFFReadScanline(tif, line, y, 0) < 0)
                status = ERR_READ;
            memcpy(row(resimg, y), line, size < resimg->buffwidth ? size : resimg->buffwidth);
            if (b == 1 && photo == PHOTOMETRIC_MINISWHITE)
                for (x = 0; x < (uint32_t)resimg->buffwidth; x++)
                    row(resimg, y)[x] ^= 0xFF;
            if (b == 8 && photo == PHOTOMETRIC_MINISWHITE)
                for (x = 0; x < w; x++)
                    row(resimg, y)[x] = 255 - row(resimg, y)[x];
        }
        free(line);
        grey_palette(resimg);
        if (b == 8 && photo == PHOTOMETRIC_PALETTE) {
            uint16_t *r, *g, *bl;
            if (TIFFGetField(tif, TIFFTAG_COLORMAP, &r, &g, &bl))
                for (x = 0; x < 256; x++)
                    pal(resimg)[x] = (bl[x] >> 8) | (g[x] >> 8) << 8 | (r[x] >> 8) << 16;
        }
    } else {
        uint32_t *rgba = malloc((size_t)w * h * 4);
        if (!rgba || !TIFFReadRGBAImageOriented(tif, w, h, rgba, ORIENTATION_TOPLEFT, 0))
            status = ERR_READ;
        else
            for (y = 0; y < h; y++) {
                unsigned char *d = row(resimg, y);
                for (x = 0; x < w; x++) {
                    uint32_t p = rgba[(size_t)y * w + x];
                    if (b == 8)
                        d[x] = (TIFFGetR(p) * 299 + TIFFGetG(p) * 587 + TIFFGetB(p) * 114) / 1000;
                    else {
                        d[3 * x] = TIFFGetB(p);
                        d[3 * x + 1] = TIFFGetG(p);
                        d[3 * x + 2] = TIFFGetR(p);
                    }
                }
            }
        free(rgba);
        if (b == 8)
            grey_palette(resimg);
    }
    TIFFClose(tif);
    if (status == 0)
        status = make_hbitmap(resimg);
    return status;
}

static int is_grey(const imgdes *img)
{
    int i;
    for (i = 0; i < 256; i++)
        if ((pal(img)[i] & 0xFFFFFF) != ((uint32_t)i | i << 8 | i << 16))
            return 0;
    return 1;
}

/* cmp is 80 + the TIFF compression code; a code the depth cannot take is written uncompressed.
   page -1 starts a new file, 0 appends (creating the file when missing). */
int savetifpage(const char *filename, imgdes *srcimg, int cmp, int page)
{
    int w = width(srcimg), h = height(srcimg), b = bpp(srcimg), y, x, status = 0;
    uint16_t comp = cmp > 80 ? cmp - 80 : COMPRESSION_NONE;
    uint16_t photo;
    TIFF *tif;
    unsigned char *line;
    if (!filename || !srcimg->buffwidth || (page != -1 && page != 0))
        return ERR_ARGS;
    tif = TIFFOpen(filename, page == -1 ? "w" : "a");
    if (!tif)
        return ERR_OPEN;
    if (b == 1)
        photo = PHOTOMETRIC_MINISWHITE;
    else if (b == 8)
        photo = is_grey(srcimg) ? PHOTOMETRIC_MINISBLACK : PHOTOMETRIC_PALETTE;
    else
        photo = PHOTOMETRIC_RGB;
    if (b == 1 ? !(comp == COMPRESSION_CCITTFAX3 || comp == COMPRESSION_CCITTFAX4 || comp == COMPRESSION_LZW || comp == COMPRESSION_ADOBE_DEFLATE)
               : !(comp == COMPRESSION_LZW || comp == COMPRESSION_ADOBE_DEFLATE || (comp == COMPRESSION_JPEG && photo != PHOTOMETRIC_PALETTE)))
        comp = COMPRESSION_NONE;
    TIFFSetField(tif, TIFFTAG_IMAGEWIDTH, w);
    TIFFSetField(tif, TIFFTAG_IMAGELENGTH, h);
    TIFFSetField(tif, TIFFTAG_BITSPERSAMPLE, b == 1 ? 1 : 8);
    TIFFSetField(tif, TIFFTAG_SAMPLESPERPIXEL, b == 24 ? 3 : 1);
    TIFFSetField(tif, TIFFTAG_PLANARCONFIG, PLANARCONFIG_CONTIG);
    TIFFSetField(tif, TIFFTAG_PHOTOMETRIC, photo);
    TIFFSetField(tif, TIFFTAG_COMPRESSION, comp);
    TIFFSetField(tif, TIFFTAG_ROWSPERSTRIP, comp == COMPRESSION_CCITTFAX4 ? (uint32_t)h : TIFFDefaultStripSize(tif, 0));
    if (set_xres > 0 && set_yres > 0) {
        TIFFSetField(tif, TIFFTAG_XRESOLUTION, (float)set_xres);
        TIFFSetField(tif, TIFFTAG_YRESOLUTION, (float)set_yres);
        TIFFSetField(tif, TIFFTAG_RESOLUTIONUNIT, set_unit);
    }
    if (photo == PHOTOMETRIC_PALETTE) {
        uint16_t r[256], g[256], bl[256];
        for (x = 0; x < 256; x++) {
            uint32_t p = x < srcimg->colors ? pal(srcimg)[x] : 0;
            r[x] = ((p >> 16) & 0xFF) * 257;
            g[x] = ((p >> 8) & 0xFF) * 257;
            bl[x] = (p & 0xFF) * 257;
        }
        TIFFSetField(tif, TIFFTAG_COLORMAP, r, g, bl);
    }
    line = malloc(srcimg->buffwidth);
    for (y = 0; y < h && status == 0; y++) {
        unsigned char *s = row(srcimg, y);
        if (b == 1)
            for (x = 0; x < srcimg->buffwidth; x++)
                line[x] = s[x] ^ 0xFF;
        else if (b == 24)
            for (x = 0; x < w; x++) {
                line[3 * x] = s[3 * x + 2];
                line[3 * x + 1] = s[3 * x + 1];
                line[3 * x + 2] = s[3 * x];
            }
        else
            memcpy(line, s, srcimg->buffwidth);
        if (TIFFWriteScanline(tif, line, y, 0) < 0)
            status = ERR_WRITE;
    }
    free(line);
    if (status == 0 && !TIFFWriteDirectory(tif))
        status = ERR_WRITE;
    TIFFClose(tif);
    return status;
}

static uint32_t getpixel(const imgdes *img, int x, int y)
{
    unsigned char *r = row(img, y);
    switch (bpp(img)) {
    case 1: return (r[x >> 3] >> (7 - (x & 7))) & 1;
    case 8: return r[x];
    default: return r[3 * x] | r[3 * x + 1] << 8 | r[3 * x + 2] << 16;
    }
}

static void setpixel(imgdes *img, int x, int y, uint32_t v)
{
    unsigned char *r = row(img, y);
    switch (bpp(img)) {
    case 1:
        if (v)
            r[x >> 3] |= 0x80 >> (x & 7);
        else
            r[x >> 3] &= ~(0x80 >> (x & 7));
        break;
    case 8: r[x] = v; break;
    default: r[3 * x] = v; r[3 * x + 1] = v >> 8; r[3 * x + 2] = v >> 16;
    }
}

static void copy_palette(const imgdes *src, imgdes *res)
{
    if (src->colors && res->colors == src->colors)
        memcpy(pal(res), pal(src), 4 * src->colors);
}

int copyimage(imgdes *srcimg, imgdes *resimg)
{
    int y, n;
    if (!srcimg->buffwidth || !resimg->buffwidth || bpp(srcimg) != bpp(resimg))
        return ERR_ARGS;
    n = srcimg->buffwidth < resimg->buffwidth ? srcimg->buffwidth : resimg->buffwidth;
    for (y = 0; y < height(srcimg) && y < height(resimg); y++)
        memmove(row(resimg, y), row(srcimg, y), n);
    copy_palette(srcimg, resimg);
    return make_hbitmap(resimg);
}

/* direction 0 turns clockwise, 1 counter-clockwise. */
int rotate90(int direction, imgdes *srcimg, imgdes *resimg)
{
    int w = width(srcimg), h = height(srcimg), x, y;
    if (!srcimg->buffwidth || !resimg->buffwidth || bpp(srcimg) != bpp(resimg) || width(resimg) != h || height(resimg) != w)
        return ERR_ARGS;
    for (y = 0; y < h; y++)
        for (x = 0; x < w; x++)
            if (direction == 0)
                setpixel(resimg, h - 1 - y, x, getpixel(srcimg, x, y));
            else
                setpixel(resimg, y, w - 1 - x, getpixel(srcimg, x, y));
    copy_palette(srcimg, resimg);
    return make_hbitmap(resimg);
}

/* Turns clockwise by angle degrees about the centre; the result may be the source itself. */
int rotate(double angle, imgdes *srcimg, imgdes *resimg)
{
    int w = width(srcimg), h = height(srcimg), x, y, sx, sy;
    double a = angle * M_PI / 180, c = cos(a), s = sin(a);
    imgdes tmp;
    if (!srcimg->buffwidth || !resimg->buffwidth || bpp(srcimg) != bpp(resimg) || width(resimg) != w || height(resimg) != h)
        return ERR_ARGS;
    if (allocimage(&tmp, w, h, bpp(srcimg)) != 0)
        return ERR_MEMORY;
    copy_palette(srcimg, &tmp);
    for (y = 0; y < h; y++)
        for (x = 0; x < w; x++) {
            double dx = x - (w - 1) / 2.0, dy = y - (h - 1) / 2.0;
            sx = (int)lround(c * dx + s * dy + (w - 1) / 2.0);
            sy = (int)lround(-s * dx + c * dy + (h - 1) / 2.0);
            if (sx >= 0 && sx < w && sy >= 0 && sy < h)
                setpixel(&tmp, x, y, getpixel(srcimg, sx, sy));
            else
                setpixel(&tmp, x, y, bpp(srcimg) == 1 ? 1 : bpp(srcimg) == 8 ? 255 : 0xFFFFFF);
        }
    copy_palette(srcimg, resimg);
    for (y = 0; y < h; y++)
        memcpy(row(resimg, y), row(&tmp, y), resimg->buffwidth);
    freeimage(&tmp);
    return make_hbitmap(resimg);
}

/* Fills the image with a level (255 = white). */
int zeroimage(int level, imgdes *image)
{
    if (!image->buffwidth)
        return ERR_ARGS;
    memset(PTR(image->ibuff), bpp(image) == 1 ? (level ? 0xFF : 0) : level, (size_t)image->buffwidth * height(image));
    return make_hbitmap(image);
}

static uint32_t luminance(uint32_t bgr)
{
    return ((bgr >> 16 & 0xFF) * 299 + (bgr >> 8 & 0xFF) * 587 + (bgr & 0xFF) * 114) / 1000;
}

/* 24-bit colour to 8-bit grey. */
int colortogray(imgdes *srcimg, imgdes *resimg)
{
    int x, y;
    if (bpp(srcimg) != 24 || bpp(resimg) != 8 || width(srcimg) != width(resimg) || height(srcimg) != height(resimg))
        return ERR_ARGS;
    for (y = 0; y < height(srcimg); y++)
        for (x = 0; x < width(srcimg); x++)
            setpixel(resimg, x, y, luminance(getpixel(srcimg, x, y)));
    grey_palette(resimg);
    return make_hbitmap(resimg);
}

/* 24-bit colour to an 8-bit palette of at most palcolors colours: an even colour cube with as many
   levels per channel as fit, each pixel taking the nearest entry. */
int convertrgbtopal(int palcolors, imgdes *srcimg, imgdes *resimg)
{
    int levels = 2, x, y, i;
    if (bpp(srcimg) != 24 || bpp(resimg) != 8 || width(srcimg) != width(resimg) || height(srcimg) != height(resimg) || palcolors < 8)
        return ERR_ARGS;
    while ((levels + 1) * (levels + 1) * (levels + 1) <= palcolors && levels < 6)
        levels++;
    memset(pal(resimg), 0, 4 * 256);
    for (i = 0; i < levels * levels * levels; i++) {
        uint32_t r = i / (levels * levels) * 255 / (levels - 1), g = i / levels % levels * 255 / (levels - 1), b = i % levels * 255 / (levels - 1);
        pal(resimg)[i] = b | g << 8 | r << 16;
    }
    for (y = 0; y < height(srcimg); y++)
        for (x = 0; x < width(srcimg); x++) {
            uint32_t p = getpixel(srcimg, x, y);
            int r = ((p >> 16 & 0xFF) * (levels - 1) + 127) / 255, g = ((p >> 8 & 0xFF) * (levels - 1) + 127) / 255, b = ((p & 0xFF) * (levels - 1) + 127) / 255;
            setpixel(resimg, x, y, (r * levels + g) * levels + b);
        }
    return make_hbitmap(resimg);
}

/* 8-bit to 1-bit: a pixel whose palette colour is at least half bright becomes white. */
int convert8bitto1bit(int mode, imgdes *srcimg, imgdes *resimg)
{
    int x, y;
    (void)mode;
    if (bpp(srcimg) != 8 || bpp(resimg) != 1 || width(srcimg) != width(resimg) || height(srcimg) != height(resimg))
        return ERR_ARGS;
    for (y = 0; y < height(srcimg); y++)
        for (x = 0; x < width(srcimg); x++)
            setpixel(resimg, x, y, luminance(pal(srcimg)[getpixel(srcimg, x, y)]) >= 128);
    grey_palette(resimg);
    return make_hbitmap(resimg);
}

/* kernel32: copies cnt bytes between addresses given as numbers. */
void RtlMoveMemory(int32_t des, int64_t src, int32_t cnt)
{
    memmove(PTR(des), (void *)(intptr_t)src, cnt);
}
