/* Stand-in for the four user32 calls that frmMain declares; Windows' user32 is not on this machine.
   It answers as a window's standard system menu would (Restore, Move, Size, Minimize, Maximize,
   a separator, Close), so that frmMain_Load goes on. Built into libuser32.so beside IA4WG.exe. */
#define SYSTEM_MENU_ITEMS 7

int GetSystemMenu(int hwnd, int bRevert)
{
	return bRevert ? 0 : hwnd;
}

int GetMenuItemCount(int hMenu)
{
	return hMenu ? SYSTEM_MENU_ITEMS : -1;
}

int RemoveMenu(int hMenu, int nPosition, int wFlags)
{
	return hMenu && nPosition >= 0 && nPosition < SYSTEM_MENU_ITEMS;
}

int DrawMenuBar(int hwnd)
{
	return hwnd != 0;
}
