using System;
using System.Text;
using System.Runtime.InteropServices;

namespace utils
{
	enum ClipboardFormats{
		Text = 1,
		Bitmap = 2,
		SymbolicLink = 4,
		Dif = 5,
		Tiff = 6,
		OemText = 7,
		Dib = 8,
		Palette = 9,
		PenData = 10,
		Riff = 11,
		WaveAudio = 12,
		UnicodeText = 13
	}

	/// <summary>
	/// Static wrapper over the clipboard functions in coredll.dll. The private constructor keeps it
	/// from being instantiated, so every member is used through the class.
	/// </summary>
	public sealed class SystemClipboard
	{
		private const int GMEM_FIXED = 0x0000;
		private const int LMEM_MOVEABLE = 0x0002, LMEM_ZEROINIT = 0x0040;
		/// <summary>
		/// LPTR asks for fixed, zero-filled memory. The returned handle is then a usable pointer,
		/// and any bytes not written stay zero.
		/// </summary>
		private const int LPTR = (GMEM_FIXED | LMEM_ZEROINIT);

		#region : API functions :


		[DllImport("coredll.dll", SetLastError=true)]
		private static extern bool OpenClipboard(IntPtr hWndNewOwner);

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern bool CloseClipboard();

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern bool EmptyClipboard();

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern bool IsClipboardFormatAvailable(ClipboardFormats uFormat);

		[DllImport("coredll.dll", SetLastError=true)]	
		private static extern IntPtr GetClipboardData(ClipboardFormats uFormat);

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern IntPtr SetClipboardData(ClipboardFormats uFormat, IntPtr hMem);

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern int CountClipboardFormats();

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern ClipboardFormats EnumClipboardFormats(ClipboardFormats uFormat);

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern IntPtr LocalAlloc(uint uFlags, uint Bytes);

		[DllImport("coredll.dll", EntryPoint="LocalReAlloc", SetLastError=true)]
		private static extern IntPtr LocalReAllocCE(IntPtr hMem, int uBytes, int fuFlags);

		[DllImport("coredll.dll", SetLastError=true)]
		private static extern IntPtr LocalFree(IntPtr hMem);

		[DllImport("mscoree.dll", EntryPoint="#1", SetLastError=true)]
		private static extern int String_wcslen(IntPtr pws);
		#endregion

		#region Private Constructor
		// Private constructor. This disallows the creation
		// of instances for the Clipboard class.
		private SystemClipboard()
		{
		}
		#endregion

		/// <summary>
		/// It Replaces the content of the clipboard with the supplied
		/// text string.
		/// </summary>
		/// <param name="text">Text to store to the clipboard</param>
		public static void SetClipboardText(string text)
		{
			IntPtr hText = IntPtr.Zero;
	
			// open clipboard
			OpenClipboard(IntPtr.Zero);
			hText = StringToHGlobalUni(text);

			// EmptyClipboard and SetClipboardData only work between OpenClipboard and
			// CloseClipboard. Once SetClipboardData succeeds, the clipboard owns the block, so it
			// is not freed here.
			EmptyClipboard();
			// UnicodeText matches the UTF-16 layout that StringToHGlobalUni writes.
			SetClipboardData(ClipboardFormats.UnicodeText, hText);
		
			// close clipboard
			CloseClipboard();
		}


		/// <summary>
		/// Retrieves the current text contents of the clipboard.
		/// </summary>
		/// <returns>Text from the clipboard.</returns>
		public static string GetClipboardText()
		{
			// The format is checked before the clipboard is opened, so a clipboard with no text
			// returns null without opening it.
			if(!IsClipboardFormatAvailable(ClipboardFormats.UnicodeText))
				return null;

			OpenClipboard(System.IntPtr.Zero);

			IntPtr ptr = GetClipboardData(ClipboardFormats.UnicodeText);

			if(ptr == IntPtr.Zero)
			{
				CloseClipboard();
				return null;
			}

			// The string is copied out before CloseClipboard, because the returned handle belongs
			// to the clipboard and may change after it is closed.
			string result = Marshal.PtrToStringUni(ptr);
			CloseClipboard();

			return result;
		}


		/// <summary>
		/// Determines if the clipboard contains any data that can
		/// be retrieved in a text format.
		/// </summary>
		/// <returns>
		/// true if there is text that can be retrieved from the
		/// clipboard. Otherwise false.
		/// </returns>
		public static bool IsClipboardTextAvailable()
		{
			return IsClipboardFormatAvailable(ClipboardFormats.UnicodeText);
		}



		/// <summary>
		/// Allocates and initializes a block of memory from the process heap.
		/// </summary>
		/// <param name="cb">Specifies the number of bytes to allocate</param>
		/// <returns>Heap handle for the allocated memory block</returns>
		public static IntPtr AllocHLocal(int cb)
		{
			// cb is a byte count, not a character count.
			return LocalAlloc(LPTR, (uint)cb);
		}

		/// <summary>
		/// Allocates a zero-initialized local memory block and copies a Unicode (UTF-16) string to that memory block.
		/// </summary>
		/// <param name="s">The Unicode string to copy.</param>
		/// <returns>
		/// A handle to the memory block holding the Unicode string, or IntPtr.Zero if s is null.
		/// </returns>
		public static IntPtr StringToHGlobalUni(string s)
		{
			if (s == null)
				return IntPtr.Zero;			

			// One extra character is reserved for the terminator. For "abc" that is (3 + 1) * 2 =
			// 8 bytes.
			int nb = (s.Length + 1)*2;
		
			IntPtr p = LocalAlloc(LPTR, (uint)nb);
			
			// GetBytes adds no terminator. Copying data.Length bytes leaves the last two
			// zero-filled bytes as the string's end.
			byte[] data = Encoding.Unicode.GetBytes(s);

			Marshal.Copy(data, 0, p, data.Length);

			return p;
		}
	}
}
