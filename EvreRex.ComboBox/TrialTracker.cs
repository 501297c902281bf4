/*
 * Tracks a 14-day trial for one product name in the current user's registry. The first
 * IsTrialActive call stores today's date, encoded by LicenseCrypto, and reports 14 days left.
 * Later calls decode the stored date and compare it with today. Key paths and the value-name
 * suffix come from StringTable, with the product name prefixed to the value name.
 */
using System;
using Microsoft.Win32;

internal sealed class TrialTracker
{
    private string productName;

    public TrialTracker(string name)
    {
        productName = name;
    }

    private void WriteInstallDate(string value)
    {
        RegistryKey softwareKey = Registry.CurrentUser.OpenSubKey(StringTable.GetString(1078647237), writable: true);
        softwareKey.CreateSubKey(StringTable.GetString(1078647092));
        RegistryKey vendorKey = softwareKey.OpenSubKey(StringTable.GetString(1078647092), writable: true);
        // The value name is the product name plus a fixed suffix, the same name ReadInstallDate
        // looks up.
        string valueName = productName + StringTable.GetString(1078647076);
        softwareKey.CreateSubKey(valueName);
        vendorKey.SetValue(valueName, value);
        vendorKey.Close();
        softwareKey.Close();
    }

    private string ReadInstallDate()
    {
        RegistryKey key = Registry.CurrentUser.OpenSubKey(StringTable.GetString(1078647059));
        if (key == null)
        {
            return null;
        }
        string stored = (string)key.GetValue(productName + StringTable.GetString(1078647076));
        key.Close();
        return stored;
    }

    public bool IsTrialActive(out int daysLeft)
    {
        daysLeft = 0;
        string stored = ReadInstallDate();
        // A missing or empty value counts as a first run: today is recorded and the full 14 days
        // are granted.
        if (stored == null || string.Empty.Equals(stored))
        {
            StoreToday();
            daysLeft = 14;
            return true;
        }
        DateTime installDate = ParseDate(stored);
        DateTime dateTime;
        TimeSpan timeSpan;
        DateTime maxValue = DateTime.MaxValue;
        // MaxValue is what ParseDate returns when decoding fails, so an unreadable value ends the
        // trial with daysLeft 0.
        if (maxValue.Equals(installDate))
        {
            return false;
        }
        dateTime = installDate.AddDays(14.0);
        timeSpan = dateTime - DateTime.Today;
        // For example, installed 10 days ago gives an end date 4 days ahead and daysLeft 4.
        // Installed 20 days ago gives -6.
        daysLeft = timeSpan.Days;
        DateTime today = DateTime.Today;
        // An install date later than today returns false, even though daysLeft is then above 14.
        // On the last day, today equals the end date and the result is still true.
        if (today.CompareTo(installDate) >= 0)
        {
            return DateTime.Today.CompareTo(dateTime) <= 0;
        }
        return false;
    }

    private void StoreToday()
    {
        string value = FormatDate(DateTime.Today);
        WriteInstallDate(value);
    }

    internal DateTime ParseDate(string value)
    {
        // Any exception from decoding is swallowed and leaves MaxValue, which IsTrialActive treats
        // as an expired trial.
        DateTime result = DateTime.MaxValue;
        try
        {
            result = LicenseCrypto.DecryptDate(value);
        }
        catch (Exception)
        {
        }
        return result;
    }

    internal string FormatDate(DateTime date)
    {
        return LicenseCrypto.EncryptDate(date);
    }
}
