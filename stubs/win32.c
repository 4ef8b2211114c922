/*
 * Stand-in for the user32.dll and gdi32.dll functions that Form3 declares with DllImport,
 * for Mono where no Windows DLL exists. Windows' layered-window drawing is not rebuilt: every
 * call answers success and nothing is drawn, so Form3's own code runs on, but a stamp shows
 * no picture. Compiled and mapped for Mono by the install script beside this file.
 */
static int screen_dc, memory_dc;

void *GetDC(void *hWnd) { return &screen_dc; }
int ReleaseDC(void *hWnd, void *hDC) { return 1; }
void *CreateCompatibleDC(void *hdc) { return &memory_dc; }
void *SelectObject(void *hdc, void *hgdiobj) { return hdc; }
int DeleteObject(void *hobject) { return 1; }
int DeleteDC(void *hdc) { return 1; }

int UpdateLayeredWindow(void *hwnd, void *hdcDst, void *pptDst, void *psize, void *hdcSrc,
                        void *pptSrc, int crKey, void *pblend, int dwFlags)
{
    return 1;
}
