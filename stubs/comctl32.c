/* Stand-in for the comctl32.dll drag image calls of the panel drag, which Mono lacks. No drag
   image is drawn; BeginDrag answers TRUE so that the drag itself starts. */

int ImageList_BeginDrag(void *himlTrack, int iTrack, int dxHotspot, int dyHotspot) { return 1; }
void ImageList_EndDrag(void) { }
int ImageList_DragMove(int x, int y) { return 0; }
int ImageList_DragEnter(void *hwndLock, int x, int y) { return 0; }
int ImageList_DragLeave(void *hwndLock) { return 0; }
