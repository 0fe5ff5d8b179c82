// Stand-in for the mail client's installation: lays out a sample profile in the folder given, as
// the program reads it. Registry: HKCU\Software\Incredimail (ApplicationPath, Version, Identities
// with its default value and one subkey per identity holding Identity, IsValid, IMRG1, Accounts
// and Accounts_New) and HKLM\Software\TaldeNia\CommonDataPath (licence folder). Files, under
// <folder>\Identities\<id>: Message Store (Containers.db with tables Containers and Headers, or the
// older *.imh files) with <mail folder>.imm and Attachments\, and AddressBook (AddrBook.db3 with
// table Contacts, or the older AddressBook.imb). Column orders and record layouts follow the
// program's readers (IncrediClasses.vb, exportEML.vb, AdressBook.vb).
using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Globalization;
using System.IO;
using System.Text;
using Microsoft.Win32;

class Msg
{
    public string From, Subject, Body, Attachment;
    public bool Deleted;
    public int Date;
    public Msg(string from, string subject, string body, string attachment, bool deleted, int date)
    {
        From = from; Subject = subject; Body = body; Attachment = attachment; Deleted = deleted; Date = date;
    }
    public string Address { get { int i = From.IndexOf('<'); return i < 0 ? From : From.Substring(i + 1).TrimEnd('>'); } }
}

class Contact
{
    public string First, Last, Email, Phone, Mobile, City, Company, Notes;
    public bool Deleted;
    public string Display { get { return First + " " + Last; } }
}

public static class Program
{
    // Lower case: Mono's registry gives key names back in lower case, and the program builds the
    // identity's folder path from that name.
    const string IdDb3 = "{5a3f0c11-2b7e-4d19-9c41-0000000000a1}";
    const string IdImh = "{5a3f0c11-2b7e-4d19-9c41-0000000000b2}";
    const string IdOld = "{5a3f0c11-2b7e-4d19-9c41-0000000000c3}";
    const string IdInvalid = "{5a3f0c11-2b7e-4d19-9c41-0000000000d4}";
    static readonly Encoding W1252 = Encoding.GetEncoding(1252);
    static readonly string[] FolderNames = { "Inbox", "Sent Items", "Drafts" };

    static Msg[] Messages(string folder, string me)
    {
        if (folder == "Inbox") return new[] {
            new Msg("Bob Stone <bob.stone@example.com>", "Déjeuner vendredi?", "Shall we meet at noon on Friday?", null, false, 1700000000),
            new Msg("Carla Diaz <carla.diaz@example.org>", "Quarterly report", "The report is attached.", "report.txt", false, 1700100000),
            new Msg("News <news@example.net>", "Old newsletter", "This issue is out of date.", null, true, 1700200000) };
        if (folder == "Sent Items") return new[] {
            new Msg(me, "Re: Quarterly report", "Thanks, received.", null, false, 1700300000) };
        return new Msg[0];
    }

    static readonly Contact[] Contacts = {
        new Contact { First = "Bob", Last = "Stone", Email = "bob.stone@example.com", Phone = "555-0100", Mobile = "", City = "Springfield", Company = "Stone & Co", Notes = "Met at the fair.\r\nLikes tea." },
        new Contact { First = "Carla", Last = "Diaz", Email = "carla.diaz@example.org", Phone = "", Mobile = "555-0101", City = "Lyon", Company = "", Notes = "" },
        new Contact { First = "Dan", Last = "Wu", Email = "dan.wu@example.net", Phone = "555-0102", Mobile = "", City = "", Company = "", Notes = "Removed.", Deleted = true } };

    public static int Main(string[] args)
    {
        if (args.Length != 1) { Console.Error.WriteLine("usage: SampleProfile.exe <folder>"); return 1; }
        string root = Path.GetFullPath(args[0]);
        if (Registry.CurrentUser.OpenSubKey(@"Software\Incredimail") != null)
            Registry.CurrentUser.DeleteSubKeyTree(@"Software\Incredimail");
        using (var im = Registry.CurrentUser.CreateSubKey(@"Software\Incredimail"))
        using (var ids = im.CreateSubKey("Identities"))
        {
            im.SetValue("ApplicationPath", root);
            im.SetValue("Version", 6400000, RegistryValueKind.DWord);
            ids.SetValue("", IdDb3);
            Identity(ids, IdDb3, "Alice Martin", 1, new[] { "{ACC-A1}", "Alice (home)", "alice@example.com", "POP3" },
                new[] { "{ACC-A2}", "Alice (work)", "alice.martin@example.org", "IMAP" });
            Identity(ids, IdImh, "Bruno Keller", 1, new[] { "{ACC-B1}", "Bruno", "bruno@example.com", "POP3" });
            Identity(ids, IdOld, "Chloe Petit", 1, new[] { "{ACC-C1}", "Chloe", "chloe@example.net", "IMAP" });
            Identity(ids, IdInvalid, "Archive", 0);
        }
        string common = Path.Combine(root, "CommonData");
        Directory.CreateDirectory(Path.Combine(common, "Licenses"));
        try
        {
            using (var td = Registry.LocalMachine.CreateSubKey(@"Software\TaldeNia")) td.SetValue("CommonDataPath", common);
        }
        catch (UnauthorizedAccessException) { Console.Error.WriteLine("HKLM not writable (run as root): CommonDataPath not set"); }

        MailStore(root, IdDb3, "alice@example.com", true, false);
        MailStore(root, IdImh, "bruno@example.com", false, true);
        MailStore(root, IdOld, "chloe@example.net", false, false);
        // One of the client's content folders, which the backup stores as Content\Skins.
        Directory.CreateDirectory(Path.Combine(root, "Skins"));
        File.WriteAllText(Path.Combine(root, "Skins", "Blue.ims"), "sample skin");
        string book = Dir(root, IdDb3, "AddressBook");
        Db3(Path.Combine(book, "AddrBook.db3"), c =>
        {
            Exec(c, "CREATE TABLE Contacts (ContactID INTEGER PRIMARY KEY, Email TEXT, DisplayName TEXT, FirstName TEXT, LastName TEXT, ChummiconID TEXT, IsFavorite INTEGER, Phone TEXT, Phone2 TEXT, Mobile TEXT, WebSite TEXT, Address TEXT, Notes TEXT, TotalSentMsgCounter INTEGER, Source INTEGER, MatchDisplayName INTEGER)");
            foreach (var p in Contacts)
                if (!p.Deleted)
                    Exec(c, "INSERT INTO Contacts (Email, DisplayName, FirstName, LastName, ChummiconID, IsFavorite, Phone, Phone2, Mobile, WebSite, Address, Notes, TotalSentMsgCounter, Source, MatchDisplayName) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14)",
                        p.Email, p.Display, p.First, p.Last, "", 0, p.Phone, "", p.Mobile, "", p.City, p.Notes, 1, 0, 1);
        });
        Imb(Path.Combine(Dir(root, IdImh, "AddressBook"), "AddressBook.imb"), true);
        Imb(Path.Combine(Dir(root, IdOld, "AddressBook"), "AddressBook.imb"), false);
        Console.WriteLine("Sample profile laid out in " + root);
        return 0;
    }

    static void Identity(RegistryKey ids, string id, string name, int valid, params string[][] accounts)
    {
        using (var k = ids.CreateSubKey(id))
        {
            k.SetValue("Identity", name);
            k.SetValue("IsValid", valid, RegistryValueKind.DWord);
            k.SetValue("IMRG1", 1, RegistryValueKind.DWord);
            foreach (var sub in accounts.Length == 0 ? new string[0] : new[] { "Accounts", "Accounts_New" })
                foreach (var a in accounts)
                    using (var ak = k.CreateSubKey(sub + "\\" + a[0]))
                    {
                        ak.SetValue("DisplayName", a[1]);
                        ak.SetValue("EmailAddress", a[2]);
                        ak.SetValue("PopServer", a[3] == "IMAP" ? "imap.example.com" : "pop.example.com");
                        ak.SetValue("PopAccount", a[2].Split('@')[0]);
                        ak.SetValue("SmtpServer", "smtp.example.com");
                        ak.SetValue("Technology", a[3]);
                    }
        }
    }

    static string Dir(string root, string id, string sub)
    {
        string d = Path.Combine(Path.Combine(Path.Combine(root, "Identities"), id), sub);
        Directory.CreateDirectory(d);
        return d;
    }

    // Writes each folder's messages to <folder>.imm and its index: Containers.db for the database
    // format, else <folder>.imh (strings in UTF-16 under the "V#05" tag, single bytes otherwise).
    static void MailStore(string root, string id, string me, bool db3, bool unicode)
    {
        string store = Dir(root, id, "Message Store");
        var index = new List<object[]>();
        foreach (string folder in FolderNames)
        {
            Msg[] msgs = Messages(folder, me);
            var at = new int[msgs.Length][];
            if (msgs.Length > 0)
                using (var f = File.Create(Path.Combine(store, folder + ".imm")))
                    for (int i = 0; i < msgs.Length; i++)
                    {
                        byte[] raw = Raw(msgs[i], me, store);
                        at[i] = new[] { (int)f.Position, raw.Length };
                        f.Write(raw, 0, raw.Length);
                    }
            if (!db3) File.WriteAllBytes(Path.Combine(store, folder + ".imh"), Imh(msgs, at, unicode));
            index.Add(new object[] { folder, msgs, at });
        }
        if (!db3) return;
        Db3(Path.Combine(store, "Containers.db"), c =>
        {
            // Read by position: Containers 0 ID, 1 parent (NULL for the top-level one), 2 index, 3
            // label, 4 file name, 8 message count; Headers 1 container, 2 sender, 4 subject, 17 position, 19 size, 20 deleted.
            Exec(c, "CREATE TABLE Containers (ContainerID TEXT, ParentContainerID TEXT, IndexInParent INTEGER, Label TEXT, FileName TEXT, ContainerType INTEGER, UnreadCount INTEGER, Flags INTEGER, MessageCount INTEGER)");
            Exec(c, "CREATE TABLE Headers (HeaderID INTEGER PRIMARY KEY, ContainerID TEXT, MsgFrom TEXT, MsgTo TEXT, Subject TEXT, ReceivedDate INTEGER, SentDate INTEGER, Priority INTEGER, IsRead INTEGER, Replied INTEGER, Forwarded INTEGER, Flagged INTEGER, HasAttachment INTEGER, MessageID TEXT, Charset TEXT, Tag TEXT, Color INTEGER, MsgPos INTEGER, StoreFlags INTEGER, MsgSize INTEGER, Deleted INTEGER)");
            const string insert = "INSERT INTO Containers VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)";
            Exec(c, insert, "{ROOT}", DBNull.Value, 0, "Root", "", 0, 0, 0, 0);
            for (int n = 0; n < index.Count; n++)
            {
                string folder = (string)index[n][0], cid = "{" + folder.ToUpperInvariant().Replace(' ', '-') + "}";
                var msgs = (Msg[])index[n][1];
                var at = (int[][])index[n][2];
                Exec(c, insert, cid, "{ROOT}", n, folder, folder, 1, 0, 0, msgs.Length);
                for (int i = 0; i < msgs.Length; i++)
                    Exec(c, "INSERT INTO Headers (ContainerID, MsgFrom, MsgTo, Subject, ReceivedDate, SentDate, HasAttachment, MsgPos, MsgSize, Deleted) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                        cid, msgs[i].From, me, msgs[i].Subject, msgs[i].Date, msgs[i].Date, msgs[i].Attachment == null ? 0 : 1, at[i][0], at[i][1], msgs[i].Deleted ? 1 : 0);
            }
        });
    }

    // The message as stored in the .imm file: an attachment's data is left out and replaced by a
    // line naming its file in Attachments\.
    static byte[] Raw(Msg m, string me, string store)
    {
        string date = DateTimeOffset.FromUnixTimeSeconds(m.Date).ToString("ddd, dd MMM yyyy HH:mm:ss +0000", CultureInfo.InvariantCulture);
        string s = "From: " + m.From + "\r\nTo: " + me + "\r\nSubject: " + m.Subject + "\r\nDate: " + date + "\r\nMIME-Version: 1.0\r\n";
        if (m.Attachment == null) return W1252.GetBytes(s + "Content-Type: text/plain; charset=windows-1252\r\n\r\n" + m.Body + "\r\n");
        Directory.CreateDirectory(Path.Combine(store, "Attachments"));
        File.WriteAllText(Path.Combine(Path.Combine(store, "Attachments"), m.Attachment), "Quarter;Revenue\r\nQ1;100\r\nQ2;120\r\n");
        return W1252.GetBytes(s + "Content-Type: multipart/mixed; boundary=\"part\"\r\n\r\n--part\r\nContent-Type: text/plain; charset=windows-1252\r\n\r\n"
            + m.Body + "\r\n--part\r\nContent-Type: text/plain; name=\"" + m.Attachment + "\"\r\nContent-Disposition: attachment; filename=\"" + m.Attachment
            + "\"\r\nContent-Transfer-Encoding: base64\r\n\r\n----------[%ImFilePath%]----------" + m.Attachment + "\r\n--part--\r\n");
    }

    // A 4-byte tag, then per message: the 8-byte marker, flag bytes (at +0 2 for an HTML message,
    // here the one with an attachment, else 1; at +4 0 for a deleted message, else 1), then length-prefixed strings and little-endian numbers at the
    // offsets RecupHeader/ExtractMsgIMH read.
    static byte[] Imh(Msg[] msgs, int[][] at, bool unicode)
    {
        var b = new List<byte>(W1252.GetBytes(unicode ? "V#05" : "V#04"));
        Action<int> num = v => b.AddRange(BitConverter.GetBytes(v));
        Action<int> zeros = n => b.AddRange(new byte[n]);
        Action<string> str = s => { num(s.Length); b.AddRange(unicode ? Encoding.Unicode.GetBytes(s) : W1252.GetBytes(s)); };
        for (int i = 0; i < msgs.Length; i++)
        {
            b.AddRange(new byte[] { 0x3C, 0x12, 0x08, 0x49, 0x17, 0x09, 0x45, 0x3E });
            b.Add((byte)(msgs[i].Attachment != null ? 2 : 1)); zeros(3);
            b.Add((byte)(msgs[i].Deleted ? 0 : 1)); zeros(3);
            b.Add((byte)(msgs[i].Attachment == null ? 7 : 9)); zeros(17);
            str("msg"); str(msgs[i].From); str(msgs[i].Subject); zeros(12);
            str(msgs[i].Address); zeros(6);
            num(at[i][1]); num(at[i][0]); zeros(4); num(msgs[i].Date);
        }
        return b.ToArray();
    }

    // A 54-byte header (the version text at offset 4 marks version 2), then per contact a marker
    // byte (100, or 102 when deleted) and a body of fixed-width zero-padded fields: 2465 bytes, or
    // 4915 in version 2, where each field is UTF-16 at twice its older offset less 16 (1-based).
    static void Imb(string path, bool v2)
    {
        var b = new List<byte>();
        var head = new byte[54];
        if (v2) W1252.GetBytes("Incredimail AB version 2.00").CopyTo(head, 4);
        b.AddRange(head);
        foreach (var p in Contacts)
        {
            var body = new byte[v2 ? 4915 : 2465];
            Action<int, string> put = (start, s) =>
                (v2 ? Encoding.Unicode.GetBytes(s) : W1252.GetBytes(s)).CopyTo(body, v2 ? 2 * start - 17 : start - 1);
            put(16, p.First); put(116, p.Last); put(166, p.Display); put(216, p.Email); put(466, p.Notes);
            put(1466, p.Phone); put(1566, p.City); put(1816, p.Mobile); put(1966, p.Company);
            b.Add((byte)(p.Deleted ? 102 : 100));
            b.AddRange(body);
            if (p == Contacts[0]) { b.Add(101); b.AddRange(new byte[93]); }
        }
        File.WriteAllBytes(path, b.ToArray());
    }

    static void Db3(string path, Action<SQLiteConnection> fill)
    {
        File.Delete(path);
        using (var c = new SQLiteConnection("Data Source=" + path + ";"))
        {
            c.Open();
            fill(c);
        }
    }

    static void Exec(SQLiteConnection c, string sql, params object[] values)
    {
        using (var cmd = new SQLiteCommand(sql, c))
        {
            for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
            cmd.ExecuteNonQuery();
        }
    }
}
