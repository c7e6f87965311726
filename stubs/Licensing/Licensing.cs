// Stand-in for the outside licence-key library that LicenseValidator calls (LicenseChecker, LicenseMode,
// HashUtility, KeyCalculator, KeyPart). No registry serves it. This stand-in refuses every key: no key
// validates, its code and expiry never match.
using System;
using System.Text;

public enum LicenseMode
{
	Signed
}

public enum KeyPart
{
	HDSerialNumber,
	ProcessorID
}

public class LicenseChecker
{
	public LicenseChecker(string product, string publicKey, LicenseMode mode)
	{
	}

	/// <summary>Sets the key's salt; the stand-in keeps none.</summary>
	public void b(string salt)
	{
	}

	/// <summary>Whether the key is well formed and signed: never, here.</summary>
	public bool e(string key)
	{
		return false;
	}

	/// <summary>The code the key was made for: none matches.</summary>
	public long f(string key)
	{
		return -1;
	}

	/// <summary>The key's expiry: long past.</summary>
	public DateTime i(string key)
	{
		return DateTime.MinValue;
	}
}

public static class HashUtility
{
	/// <summary>A stable 64-bit hash (FNV-1a) of the text.</summary>
	public static long a(string text)
	{
		ulong hash = 14695981039346656037UL;
		foreach (byte b in Encoding.UTF8.GetBytes(text ?? ""))
		{
			hash = (hash ^ b) * 1099511628211UL;
		}
		return (long)(hash >> 1);
	}
}

public static class KeyCalculator
{
	/// <summary>This machine's code from the parts asked for (machine name and processor count stand for them here).</summary>
	public static long a(KeyPart[] parts)
	{
		StringBuilder text = new StringBuilder();
		foreach (KeyPart part in parts)
		{
			text.Append(part == KeyPart.ProcessorID ? Environment.ProcessorCount.ToString() : Environment.MachineName);
		}
		return HashUtility.a(text.ToString());
	}
}
