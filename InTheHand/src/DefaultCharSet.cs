using System.Runtime.InteropServices;

// Strings cross to coredll as UTF-16, as on the device.
[module: DefaultCharSet(CharSet.Unicode)]
