/* Stand-in for kokuryu.dll, the grain discriminator's USB driver library (src/Module_USB_Const.vb).
   No discriminator is attached by USB here: opening finds none (-1), so S001 falls back to RS-232C,
   as on a PC without the USB cable. */

int KUSB_Open_mask(int flag, unsigned char cls, unsigned char subclass, short vendor, short product, unsigned char bcd)
{
    return -1;
}

/* No device handle is ever open, so there is nothing to close. */
int KUSB_Close(int h)
{
    return 0;
}
