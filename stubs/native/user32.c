/* Stand-in for USER32.DLL's GetSystemMenu and RemoveMenu as Frm_menu.vb declares them:
   the window menu is only a dummy handle here, and removing an item from it succeeds. */
static int menu;

void *GetSystemMenu(void *hWnd, int bRevert) { return bRevert ? 0 : &menu; }

int RemoveMenu(void *hMenu, int nPosition, int wFlags) { return hMenu != 0; }
