/* Stand-in for Windows' GDI32.DLL (a renderer, not rebuilt): only BitBlt, which Module1.doPrint
   calls to copy the window into the print image. It copies nothing and reports success.
   Normevex.vbproj compiles it into libGDI32.DLL.so, the name Mono looks for, next to the program. */
int BitBlt(void *hdcDest, int nXDest, int nYDest, int nWidth, int nHeight, void *hdcSrc,
           int nXSrc, int nYSrc, int dwRop)
{
    return 1;
}
