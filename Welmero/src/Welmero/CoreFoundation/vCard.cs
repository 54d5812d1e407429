using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The label of a vCard entry: the TYPE values of the standard (Home, Work, Cell, ...) and the
    /// phone's own labels (the vCardLabel... names, written as X-ABLabel "_$!&lt;Name&gt;!$_").
    /// Flags: labels join with Or (Home | Fax); a vCardLabel name of a TYPE value is that value.
    /// </summary>
    [Flags]
    public enum vLabelType
    {
        Other = 0,
        Home = 0x1,
        Work = 0x2,
        Cell = 0x4,
        IPhone = 0x8,
        Main = 0x10,
        Fax = 0x20,
        OtherFax = 0x40,
        Pager = 0x80,
        Car = 0x100,
        Isdn = 0x200,
        Radio = 0x400,
        Telex = 0x800,
        Callback = 0x1000,
        Assistant = 0x2000,
        CompanyMain = 0x4000,
        Mms = 0x8000,
        Internet = 0x10000,
        Pref = 0x20000,
        HomePage = 0x40000,
        vCardLabelHOME = Home,
        vCardLabelWORK = Work,
        vCardLabelCELL = Cell,
        vCardLabelIPHONE = IPhone,
        vCardLabelMAIN = Main,
        vCardLabelFAX = Fax,
        vCardLabelPAGER = Pager,
        vCardLabelVOICE = 0x80000,
        vCardLabelOTHER = Other,
        vCardLabelHOMEPAGE = HomePage,
        vCardLabelMOTHER = 0x100000,
        vCardLabelFATHER = 0x200000,
        vCardLabelPARENT = 0x400000,
        vCardLabelBROTHER = 0x800000,
        vCardLabelSISTER = 0x1000000,
        vCardLabelCHILD = 0x2000000,
        vCardLabelFRIEND = 0x4000000,
        vCardLabelSPOUSE = 0x8000000,
        vCardLabelPARTNER = 0x10000000,
        vCardLabelMANAGER = 0x20000000
    }

    /// <summary>The service of an instant-messaging entry.</summary>
    public enum vIMType
    {
        Unknown = 0,
        AIM,
        Jabber,
        MSN,
        Yahoo,
        ICQ,
        QQ,
        Skype,
        GoogleTalk,
        Google,
        Facebook,
        GaduGadu,
        Other
    }

    /// <summary>One line of a vCard: its name, parameters and value.</summary>
    public class vItem
    {
        internal vItem(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend)
        {
            Name = name ?? string.Empty;
            Parameters = parameters ?? string.Empty;
            Value = value ?? string.Empty;
            IsCustom = isCustom;
            DictExtend = dictExtend ?? new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            vCardLabels.Read(Parameters, DictExtend, out mType, out mLabel);
        }

        private vLabelType mType;
        private string mLabel;

        public string Name { get; private set; }

        /// <summary>The parameters as written ("TYPE=HOME;TYPE=pref").</summary>
        public string Parameters { get; private set; }

        public string Value { get; set; }

        /// <summary>An entry the standard does not name (X-...).</summary>
        public bool IsCustom { get; private set; }

        /// <summary>Lines of the same group (X-ABLabel and the like), by name.</summary>
        public Dictionary<string, string> DictExtend { get; private set; }

        public vLabelType Type
        {
            get { return mType; }
            set { mType = value; }
        }

        /// <summary>Another name of <see cref="Type"/>.</summary>
        public vLabelType LabelType
        {
            get { return mType; }
            set { mType = value; }
        }

        /// <summary>A label the user gave (empty for the known labels).</summary>
        public string Label
        {
            get { return mLabel ?? string.Empty; }
            set { mLabel = value; }
        }

        /// <summary>Another name of <see cref="Label"/>.</summary>
        public string CustomLabel
        {
            get { return Label; }
            set { Label = value; }
        }

        /// <summary>The value as written in a line (the structured entries join their parts).</summary>
        internal virtual string LineValue
        {
            get { return vCardText.Escape(Value); }
        }

        internal virtual void Write(StringBuilder sb, ref int group)
        {
            vCardLabels.WriteLine(sb, Name, Type, Label, LineValue, ref group, Parameters);
        }

        public override string ToString()
        {
            return Value;
        }
    }

    public class vPhoneNumber : vItem
    {
        internal vPhoneNumber(string parameters, string value, Dictionary<string, string> dictExtend) : base("TEL", parameters, value, false, dictExtend) { }
        internal vPhoneNumber(string value, vLabelType type, string label) : this(string.Empty, value, null) { Type = type; Label = label; }
    }

    public class vUrl : vItem
    {
        internal vUrl(string parameters, string value, Dictionary<string, string> dictExtend) : base("URL", parameters, value, false, dictExtend) { }
        internal vUrl(string value, vLabelType type, string label) : this(string.Empty, value, null) { Type = type; Label = label; }
    }

    public class vRelated : vItem
    {
        internal vRelated(string parameters, string value, Dictionary<string, string> dictExtend) : base("X-ABRELATEDNAMES", parameters, value, true, dictExtend) { }
        internal vRelated(string value, vLabelType type, string label) : this(string.Empty, value, null) { Type = type; Label = label; }
    }

    public class vNickName : vItem
    {
        internal vNickName(string value) : base("NICKNAME", string.Empty, value, false, null) { }
    }

    public class vDate : vItem
    {
        internal vDate(string parameters, string value, Dictionary<string, string> dictExtend) : base("X-ABDATE", parameters, value, true, dictExtend)
        {
            DateTime d;
            Date = DateTime.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : DateTime.MinValue;
        }

        public vDate(DateTime value, vLabelType type, string label) : base("X-ABDATE", string.Empty, value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), true, null)
        {
            Date = value;
            Type = type;
            Label = label;
        }

        public DateTime Date { get; private set; }
    }

    /// <summary>An instant-messaging account.</summary>
    public class vIM : vItem
    {
        internal vIM(string name, string parameters, string value, Dictionary<string, string> dictExtend) : base(name, parameters, value, name.StartsWith("X-"), dictExtend)
        {
            Service = ServiceOf(name, parameters);
            int colon = Value.IndexOf(':');
            if (name == "IMPP" && colon > 0)
                Value = Value.Substring(colon + 1);
        }

        internal vIM(string value, vIMType service, vLabelType type, string label) : base("IMPP", string.Empty, value, false, null)
        {
            Service = service;
            Type = type;
            Label = label;
        }

        public vIMType Service { get; set; }

        /// <summary>Another name of <see cref="Service"/>.</summary>
        public vIMType IMType
        {
            get { return Service; }
            set { Service = value; }
        }

        private static readonly string[][] Names =
        {
            new[] { "AIM", "X-AIM", "aim" }, new[] { "Jabber", "X-JABBER", "xmpp" }, new[] { "MSN", "X-MSN", "msnim" }, new[] { "Yahoo", "X-YAHOO", "ymsgr" },
            new[] { "ICQ", "X-ICQ", "icq" }, new[] { "QQ", "X-QQ", "x-apple" }, new[] { "Skype", "X-SKYPE", "skype" }, new[] { "GoogleTalk", "X-GOOGLE-TALK", "xmpp" },
            new[] { "Facebook", "X-FACEBOOK", "xmpp" }, new[] { "GaduGadu", "X-GADUGADU", "x-apple" }
        };

        private static vIMType ServiceOf(string name, string parameters)
        {
            string x = name.ToUpperInvariant();
            string p = parameters.ToUpperInvariant();
            foreach (string[] n in Names)
            {
                if (x == n[1] || p.Contains("X-SERVICE-TYPE=" + n[0].ToUpperInvariant()))
                    return (vIMType)Enum.Parse(typeof(vIMType), n[0]);
            }
            return x == "IMPP" ? vIMType.Other : vIMType.Unknown;
        }

        /// <summary>The name the phone's address book gives the service.</summary>
        public static string GetiPhoneServiceFrom(vIMType service)
        {
            switch (service)
            {
                case vIMType.AIM: return "AIMInstant";
                case vIMType.Jabber: return "JabberInstant";
                case vIMType.MSN: return "MSNInstant";
                case vIMType.Yahoo: return "YahooInstant";
                case vIMType.ICQ: return "ICQInstant";
                case vIMType.QQ: return "QQ";
                case vIMType.Skype: return "Skype";
                case vIMType.Google:
                case vIMType.GoogleTalk: return "GoogleTalk";
                case vIMType.Facebook: return "Facebook";
                case vIMType.GaduGadu: return "GaduGadu";
                default: return string.Empty;
            }
        }

        internal override void Write(StringBuilder sb, ref int group)
        {
            string service = Service == vIMType.Unknown || Service == vIMType.Other ? string.Empty : ";X-SERVICE-TYPE=" + Service;
            vCardLabels.WriteLine(sb, "IMPP", Type, Label, "x-apple:" + vCardText.Escape(Value), ref group, service.TrimStart(';'));
        }
    }

    /// <summary>A postal address (ADR: post box; extended; street; city; region; postal code; country).</summary>
    public class vAddress : vItem
    {
        internal vAddress(string parameters, string value, Dictionary<string, string> dictExtend) : base("ADR", parameters, value, false, dictExtend)
        {
            string[] p = vCardText.SplitParts(value, 7);
            HouseNumber = p[0];
            ExtendedAddress = p[1];
            Street = p[2];
            City = p[3];
            Province = p[4];
            PostalCode = p[5];
            Country = p[6];
            string code;
            CountryCode = DictExtend.TryGetValue("X-ABADR", out code) ? code : string.Empty;
        }

        internal vAddress(vLabelType type, string label, string poBox, string extended, string street, string city, string province, string postalCode, string country, string countryCode)
            : base("ADR", string.Empty, string.Empty, false, null)
        {
            Type = type;
            Label = label;
            HouseNumber = poBox ?? string.Empty;
            ExtendedAddress = extended ?? string.Empty;
            Street = street ?? string.Empty;
            City = city ?? string.Empty;
            Province = province ?? string.Empty;
            PostalCode = postalCode ?? string.Empty;
            Country = country ?? string.Empty;
            CountryCode = countryCode ?? string.Empty;
            Value = string.Join(" ", new[] { Street, City, Province, PostalCode, Country }).Trim();
        }

        /// <summary>The post office box part.</summary>
        public string HouseNumber { get; set; }
        public string ExtendedAddress { get; set; }
        public string Street { get; set; }
        public string City { get; set; }
        public string Province { get; set; }
        public string PostalCode { get; set; }
        public string Country { get; set; }
        public string CountryCode { get; set; }

        /// <summary>The district: the extended address part.</summary>
        public string SuburbAndRegion
        {
            get { return ExtendedAddress; }
        }

        internal override string LineValue
        {
            get { return vCardText.JoinParts(HouseNumber, ExtendedAddress, Street, City, Province, PostalCode, Country); }
        }

        internal override void Write(StringBuilder sb, ref int group)
        {
            vCardLabels.WriteLine(sb, Name, Type, Label, LineValue, ref group, Parameters, !string.IsNullOrEmpty(CountryCode));
            if (!string.IsNullOrEmpty(CountryCode))
                sb.Append("item").Append(group.ToString(CultureInfo.InvariantCulture)).Append(".X-ABADR:").Append(vCardText.Escape(CountryCode)).Append("\r\n");
        }
    }

    /// <summary>The structured name (N: last; first; middle; prefix; suffix).</summary>
    public class vName : vItem
    {
        internal vName(string value) : base("N", string.Empty, value, false, null)
        {
            string[] p = vCardText.SplitParts(value, 5);
            LastName = p[0];
            FirstName = p[1];
            MiddleName = p[2];
            HonorificPrefix = p[3];
            HonorificSuffix = p[4];
        }

        public vName(string lastName, string firstName, string middleName, string prefix, string suffix) : base("N", string.Empty, string.Empty, false, null)
        {
            LastName = lastName ?? string.Empty;
            FirstName = firstName ?? string.Empty;
            MiddleName = middleName ?? string.Empty;
            HonorificPrefix = prefix ?? string.Empty;
            HonorificSuffix = suffix ?? string.Empty;
        }

        public string LastName { get; set; }
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string HonorificPrefix { get; set; }
        public string HonorificSuffix { get; set; }

        /// <summary>Another name of <see cref="HonorificPrefix"/>.</summary>
        public string HonorificPerfix
        {
            get { return HonorificPrefix; }
            set { HonorificPrefix = value; }
        }

        /// <summary>The letters of the name (last name first).</summary>
        public string Pinyin
        {
            get { return PinYinClass.MakePinYin(LastName + FirstName, PinYinOptions.Default); }
        }

        internal override string LineValue
        {
            get { return vCardText.JoinParts(LastName, FirstName, MiddleName, HonorificPrefix, HonorificSuffix); }
        }
    }

    /// <summary>The organization (ORG: company; department).</summary>
    public partial class vOrganization : vItem
    {
        internal vOrganization(string value, bool parsed) : base("ORG", string.Empty, value, false, null)
        {
            string[] p = vCardText.SplitParts(value, 2);
            Company = p[0];
            Department = p[1];
        }

        public vOrganization(string company, string department) : base("ORG", string.Empty, string.Empty, false, null)
        {
            Company = company ?? string.Empty;
            Department = department ?? string.Empty;
        }

        public string Company { get; set; }
        public string Department { get; set; }

        internal override string LineValue
        {
            get { return vCardText.JoinParts(Company, Department); }
        }
    }

    public class vNote : vItem
    {
        /// <summary>A note of the card.</summary>
        public vNote(string value, vCard card) : base("NOTE", string.Empty, value, false, null)
        {
            Card = card;
        }

        public vCard Card { get; private set; }
    }

    /// <summary>The entries of one kind of a card.</summary>
    public class vCustomItemCollection<T> : List<T> where T : vItem
    {
    }

    public class vEmailCollection : vCustomItemCollection<vEmail>
    {
        public void Add(string value, vLabelType type, string label)
        {
            vEmail e = new vEmail("EMAIL", "TYPE=INTERNET", value, false, null);
            e.Type = type;
            e.Label = label;
            Add(e);
        }
    }

    public class vPhoneNumberCollection : vCustomItemCollection<vPhoneNumber>
    {
        public void Add(string value, vLabelType type, string label)
        {
            Add(new vPhoneNumber(value, type, label));
        }
    }

    public class vUrlCollection : vCustomItemCollection<vUrl>
    {
        public void Add(string value, vLabelType type, string label)
        {
            Add(new vUrl(value, type, label));
        }
    }

    public class vRelatedCollection : vCustomItemCollection<vRelated>
    {
        public void Add(string value, vLabelType type, string label)
        {
            Add(new vRelated(value, type, label));
        }
    }

    public class vIMCollection : vCustomItemCollection<vIM>
    {
        public void Add(string value, vIMType service, vLabelType type, string label)
        {
            Add(new vIM(value, service, type, label));
        }
    }

    public class vAddressCollection : vCustomItemCollection<vAddress>
    {
        public void Add(vLabelType type, string label, string poBox, string extended, string street, string city, string province, string postalCode, string country, string countryCode)
        {
            Add(new vAddress(type, label, poBox, extended, street, city, province, postalCode, country, countryCode));
        }
    }

    public class vNickNameCollection : vCustomItemCollection<vNickName>
    {
        public void Add(string value)
        {
            Add(new vNickName(value));
        }
    }

    /// <summary>The other lines of a card (name, organization, custom X- lines ...).</summary>
    public class vItemCollection : List<vItem>
    {
        public void Add(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend)
        {
            Add(new vItem(name, parameters, value, isCustom, dictExtend));
        }

        /// <summary>The first line of the name (null when there is none).</summary>
        public vItem GetFirst(string name)
        {
            return Find(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
        }

        public vItem Find(string name)
        {
            return GetFirst(name);
        }
    }

    /// <summary>A contact card (vCard 2.1 / 3.0).</summary>
    public class vCard
    {
        public vCard()
        {
            Items = new vItemCollection();
            NickNames = new vNickNameCollection();
            Emails = new vEmailCollection();
            PhoneNumbers = new vPhoneNumberCollection();
            Addresses = new vAddressCollection();
            Urls = new vUrlCollection();
            Dates = new vDateCollection();
            IMs = new vIMCollection();
            Relateds = new vRelatedCollection();
            Birthday = DateTime.MinValue;
        }

        public vItemCollection Items { get; private set; }
        public vNickNameCollection NickNames { get; private set; }
        public vEmailCollection Emails { get; private set; }
        public vPhoneNumberCollection PhoneNumbers { get; private set; }
        public vAddressCollection Addresses { get; private set; }
        public vUrlCollection Urls { get; private set; }
        public vDateCollection Dates { get; private set; }
        public vIMCollection IMs { get; private set; }
        public vRelatedCollection Relateds { get; private set; }

        /// <summary>Another name of <see cref="IMs"/>.</summary>
        public vIMCollection IMPPs
        {
            get { return IMs; }
        }

        public vName Name
        {
            get { return Items.Find(x => x is vName) as vName; }
        }

        public vOrganization Organization
        {
            get { return Items.Find(x => x is vOrganization) as vOrganization; }
        }

        public string FullName { get; set; }
        public string Title { get; set; } = string.Empty;

        /// <summary>Another name of <see cref="Title"/>.</summary>
        public string JobTitle
        {
            get { return Title; }
            set { Title = value; }
        }

        /// <summary>The first nickname ("" when there is none).</summary>
        public string NickName
        {
            get { return NickNames.Count > 0 ? NickNames[0].Value : string.Empty; }
        }

        /// <summary>The groups the card belongs to, joined by "," ("" when it names none).</summary>
        public string Category { get; set; } = string.Empty;

        /// <summary>DateTime.MinValue when the card has none.</summary>
        public DateTime Birthday { get; set; }

        public Image Photo { get; set; }
        public vNote Note { get; set; }

        /// <summary>Writes the card as a vCard 3.0 file (UTF-8).</summary>
        public void ToFile(string path)
        {
            File.WriteAllText(path, ToString(), new UTF8Encoding(false));
        }

        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            int group = 0;
            sb.Append("BEGIN:VCARD\r\nVERSION:3.0\r\n");
            vName name = Name;
            if (name != null)
                name.Write(sb, ref group);
            else
                sb.Append("N:").Append(vCardText.Escape(FullName)).Append(";;;;\r\n");
            sb.Append("FN:").Append(vCardText.Escape(FullName ?? string.Empty)).Append("\r\n");
            foreach (vNickName n in NickNames)
                n.Write(sb, ref group);
            foreach (vItem i in Items)
            {
                if (!(i is vName))
                    i.Write(sb, ref group);
            }
            if (!string.IsNullOrEmpty(Title))
                sb.Append("TITLE:").Append(vCardText.Escape(Title)).Append("\r\n");
            foreach (vItem i in Emails) i.Write(sb, ref group);
            foreach (vItem i in PhoneNumbers) i.Write(sb, ref group);
            foreach (vItem i in Addresses) i.Write(sb, ref group);
            foreach (vItem i in Urls) i.Write(sb, ref group);
            foreach (vItem i in IMs) i.Write(sb, ref group);
            foreach (vItem i in Relateds) i.Write(sb, ref group);
            foreach (vDate d in Dates)
                vCardLabels.WriteLine(sb, "X-ABDATE", d.Type, d.Label, d.Date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), ref group, string.Empty);
            if (Birthday != DateTime.MinValue)
                sb.Append("BDAY:").Append(Birthday.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)).Append("\r\n");
            if (!string.IsNullOrEmpty(Category))
                sb.Append("CATEGORIES:").Append(vCardText.Escape(Category).Replace("\\,", ",")).Append("\r\n");
            if (Note != null && Note.Value.Length > 0)
                sb.Append("NOTE:").Append(vCardText.Escape(Note.Value)).Append("\r\n");
            if (Photo != null)
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    using (Bitmap copy = new Bitmap(Photo))
                        copy.Save(ms, ImageFormat.Jpeg);
                    vCardText.AppendFolded(sb, "PHOTO;ENCODING=b;TYPE=JPEG:" + Convert.ToBase64String(ms.ToArray()));
                }
            }
            sb.Append("END:VCARD\r\n");
            return sb.ToString();
        }

        /// <summary>Takes one line of a card in.</summary>
        internal void Read(string name, string parameters, string value, Dictionary<string, string> group)
        {
            switch (name)
            {
                case "N": Items.Add(new vName(value)); break;
                case "FN": FullName = vCardText.Unescape(value); break;
                case "ORG": Items.Add(new vOrganization(value, true)); break;
                case "TITLE": Title = vCardText.Unescape(value); break;
                case "NICKNAME":
                    foreach (string n in vCardText.Unescape(value).Split(','))
                    {
                        if (n.Trim().Length > 0)
                            NickNames.Add(n.Trim());
                    }
                    break;
                case "EMAIL": Emails.Add(new vEmail(name, parameters, vCardText.Unescape(value), false, group)); break;
                case "TEL": PhoneNumbers.Add(new vPhoneNumber(parameters, vCardText.Unescape(value), group)); break;
                case "ADR": Addresses.Add(new vAddress(parameters, value, group)); break;
                case "URL": Urls.Add(new vUrl(parameters, vCardText.Unescape(value), group)); break;
                case "X-ABRELATEDNAMES": Relateds.Add(new vRelated(parameters, vCardText.Unescape(value), group)); break;
                case "X-ABDATE":
                case "ANNIVERSARY": Dates.Add(new vDate(parameters, vCardText.Unescape(value), group)); break;
                case "BDAY":
                    DateTime b;
                    if (DateTime.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.None, out b))
                        Birthday = b;
                    break;
                case "CATEGORIES": Category = vCardText.Unescape(value); break;
                case "NOTE": Note = new vNote(vCardText.Unescape(value), this); break;
                case "PHOTO":
                    try
                    {
                        using (MemoryStream ms = new MemoryStream(Convert.FromBase64String(value)))
                        using (Image img = Image.FromStream(ms))
                            Photo = new Bitmap(img);
                    }
                    catch (Exception)
                    {
                        Photo = null;
                    }
                    break;
                case "IMPP":
                case "X-AIM":
                case "X-JABBER":
                case "X-MSN":
                case "X-YAHOO":
                case "X-ICQ":
                case "X-QQ":
                case "X-SKYPE":
                case "X-GOOGLE-TALK":
                case "X-FACEBOOK":
                case "X-GADUGADU":
                    IMs.Add(new vIM(name, parameters, vCardText.Unescape(value), group));
                    break;
                default:
                    Items.Add(name, parameters, vCardText.Unescape(value), name.StartsWith("X-"), group);
                    break;
            }
        }
    }

    /// <summary>Reading card files.</summary>
    public static class vCardHelper
    {
        /// <summary>The cards of the files (a file may hold several); files that cannot be read give none.</summary>
        public static List<vCard> FromFile(string[] files)
        {
            List<vCard> cards = new List<vCard>();
            foreach (string f in files ?? new string[0])
            {
                try
                {
                    cards.AddRange(Parse(File.ReadAllText(f, Utility.CheckFileEncoding(f))));
                }
                catch (Exception ex)
                {
                    Common.LogException("vCard " + f + ": " + ex.Message);
                }
            }
            return cards;
        }

        public static List<vCard> Parse(string text)
        {
            List<vCard> cards = new List<vCard>();
            vCard card = null;
            List<string[]> lines = new List<string[]>();
            foreach (string raw in vCardText.Unfold(text))
            {
                int colon = vCardText.NameEnd(raw);
                if (colon <= 0)
                    continue;
                string head = raw.Substring(0, colon);
                string value = raw.Substring(colon + 1);
                string groupName = string.Empty;
                int semi = head.IndexOf(';');
                string nameWithGroup = semi < 0 ? head : head.Substring(0, semi);
                string parameters = semi < 0 ? string.Empty : head.Substring(semi + 1);
                int dot = nameWithGroup.IndexOf('.');
                if (dot > 0)
                {
                    groupName = nameWithGroup.Substring(0, dot);
                    nameWithGroup = nameWithGroup.Substring(dot + 1);
                }
                string name = nameWithGroup.ToUpperInvariant();
                if (parameters.ToUpperInvariant().Contains("QUOTED-PRINTABLE"))
                    value = vCardText.DecodeQuotedPrintable(value, parameters);
                if (name == "BEGIN" && value.Trim().Equals("VCARD", StringComparison.OrdinalIgnoreCase))
                {
                    card = new vCard();
                    lines.Clear();
                    continue;
                }
                if (card == null)
                    continue;
                if (name == "END")
                {
                    // The lines of one group (item1.TEL, item1.X-ABLabel) are read together.
                    foreach (string[] l in lines)
                    {
                        if (l[0].Length > 0 && l[1].StartsWith("X-AB") && l[1] != "X-ABRELATEDNAMES" && l[1] != "X-ABDATE")
                            continue;
                        Dictionary<string, string> group = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                        if (l[0].Length > 0)
                        {
                            foreach (string[] g in lines)
                            {
                                if (g[0] == l[0] && !ReferenceEquals(g, l))
                                    group[g[1]] = vCardText.Unescape(g[3]);
                            }
                        }
                        card.Read(l[1], l[2], l[3], group);
                    }
                    cards.Add(card);
                    card = null;
                    continue;
                }
                if (name != "VERSION")
                    lines.Add(new[] { groupName, name, parameters, value });
            }
            return cards;
        }
    }

    /// <summary>Labels of entries: from TYPE parameters and X-ABLabel lines, and back.</summary>
    internal static class vCardLabels
    {
        private static readonly string[][] Types =
        {
            new[] { "HOME", "Home" }, new[] { "WORK", "Work" }, new[] { "CELL", "Cell" }, new[] { "IPHONE", "IPhone" }, new[] { "MAIN", "Main" },
            new[] { "PAGER", "Pager" }, new[] { "CAR", "Car" }, new[] { "ISDN", "Isdn" }, new[] { "RADIO", "Radio" }, new[] { "TELEX", "Telex" },
            new[] { "CALLBACK", "Callback" }, new[] { "ASSISTANT", "Assistant" }, new[] { "COMPANY-MAIN", "CompanyMain" }, new[] { "MMS", "Mms" }
        };

        private static readonly string[] PhoneLabels = { "Mother", "Father", "Parent", "Brother", "Sister", "Child", "Friend", "Spouse", "Partner", "Manager", "HomePage", "Other" };

        public static void Read(string parameters, Dictionary<string, string> extend, out vLabelType type, out string label)
        {
            type = vLabelType.Other;
            label = string.Empty;
            List<string> values = new List<string>();
            foreach (string part in parameters.Split(';'))
            {
                string p = part.Trim();
                int eq = p.IndexOf('=');
                string v = eq >= 0 && p.Substring(0, eq).Equals("TYPE", StringComparison.OrdinalIgnoreCase) ? p.Substring(eq + 1) : (eq < 0 ? p : string.Empty);
                foreach (string t in v.Split(','))
                {
                    if (t.Length > 0)
                        values.Add(t.ToUpperInvariant());
                }
            }
            bool fax = values.Contains("FAX");
            foreach (string[] t in Types)
            {
                if (values.Contains(t[0]))
                {
                    type = (vLabelType)Enum.Parse(typeof(vLabelType), t[1]);
                    break;
                }
            }
            if (fax)
                type = type == vLabelType.Other ? vLabelType.OtherFax : type | vLabelType.Fax;
            string ab;
            if (extend != null && extend.TryGetValue("X-ABLabel", out ab))
            {
                string inner = ab.StartsWith("_$!<") && ab.EndsWith(">!$_") ? ab.Substring(4, ab.Length - 8) : null;
                if (inner != null && Array.IndexOf(PhoneLabels, inner) >= 0)
                    type = (vLabelType)Enum.Parse(typeof(vLabelType), "vCardLabel" + inner.ToUpperInvariant());
                else
                    label = ab;
            }
            else if (type == vLabelType.Other && values.Contains("PREF"))
            {
                type = vLabelType.Pref;
            }
        }

        private static string TypeParameter(vLabelType type)
        {
            switch (type)
            {
                case vLabelType.vCardLabelHOME: return "HOME";
                case vLabelType.vCardLabelWORK: return "WORK";
                case vLabelType.vCardLabelCELL: return "CELL";
                case vLabelType.vCardLabelIPHONE: return "IPHONE";
                case vLabelType.vCardLabelMAIN: return "MAIN";
                case vLabelType.vCardLabelFAX: return "WORK,FAX";
                case vLabelType.OtherFax: return "OTHER,FAX";
                case vLabelType.vCardLabelPAGER: return "PAGER";
                case vLabelType.vCardLabelVOICE: return "VOICE";
                case vLabelType.Internet: return "INTERNET";
                case vLabelType.Pref: return "pref";
                case vLabelType.vCardLabelOTHER: return "OTHER";
                default:
                    foreach (string[] t in Types)
                    {
                        if (type.HasFlag((vLabelType)Enum.Parse(typeof(vLabelType), t[1])))
                            return t[0] + (type.HasFlag(vLabelType.Fax) ? ",FAX" : string.Empty);
                    }
                    return string.Empty;
            }
        }

        private static string AbLabel(vLabelType type, string label)
        {
            if (!string.IsNullOrEmpty(label))
                return label;
            string name = type.ToString();
            if (type.HasFlag(vLabelType.HomePage) || !name.StartsWith("vCardLabel"))
                return type.HasFlag(vLabelType.HomePage) ? "_$!<HomePage>!$_" : null;
            string inner = name.Substring("vCardLabel".Length);
            foreach (string l in PhoneLabels)
            {
                if (l.ToUpperInvariant() == inner)
                    return "_$!<" + l + ">!$_";
            }
            return null;
        }

        public static void WriteLine(StringBuilder sb, string name, vLabelType type, string label, string value, ref int group, string extraParameters)
        {
            WriteLine(sb, name, type, label, value, ref group, extraParameters, false);
        }

        /// <summary>Writes the entry's line (in a group of its own when it has a label line or <paramref name="grouped"/>).</summary>
        public static void WriteLine(StringBuilder sb, string name, vLabelType type, string label, string value, ref int group, string extraParameters, bool grouped)
        {
            string ab = AbLabel(type, label);
            string prefix = string.Empty;
            if (ab != null || grouped)
            {
                group++;
                prefix = "item" + group.ToString(CultureInfo.InvariantCulture) + ".";
            }
            sb.Append(prefix).Append(name);
            string t = TypeParameter(type);
            if (t.Length > 0)
                sb.Append(";TYPE=").Append(t);
            if (!string.IsNullOrEmpty(extraParameters) && !extraParameters.StartsWith("TYPE=", StringComparison.OrdinalIgnoreCase))
                sb.Append(';').Append(extraParameters);
            sb.Append(':').Append(value).Append("\r\n");
            if (ab != null)
                sb.Append(prefix).Append("X-ABLabel:").Append(vCardText.Escape(ab)).Append("\r\n");
        }
    }

    /// <summary>The text rules of vCard lines: folding, escapes, structured values, quoted-printable.</summary>
    internal static class vCardText
    {
        public static IEnumerable<string> Unfold(string text)
        {
            List<string> lines = new List<string>();
            StringBuilder current = null;
            bool softBreak = false;
            foreach (string line in (text ?? string.Empty).Replace("\r\n", "\n").Replace('\r', '\n').Split('\n'))
            {
                if (current != null && (softBreak || (line.Length > 0 && (line[0] == ' ' || line[0] == '\t'))))
                {
                    current.Append(softBreak ? line : line.Substring(1));
                }
                else
                {
                    if (current != null)
                        lines.Add(current.ToString());
                    current = new StringBuilder(line);
                }
                string s = current.ToString();
                softBreak = s.ToUpperInvariant().Contains("QUOTED-PRINTABLE") && s.EndsWith("=");
                if (softBreak)
                    current.Length--;
            }
            if (current != null)
                lines.Add(current.ToString());
            return lines;
        }

        /// <summary>The index of the ':' that ends the name and parameters (quoted parameters may hold ':').</summary>
        public static int NameEnd(string line)
        {
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                if (line[i] == '"')
                    quoted = !quoted;
                else if (line[i] == ':' && !quoted)
                    return i;
            }
            return -1;
        }

        public static string DecodeQuotedPrintable(string value, string parameters)
        {
            Encoding enc = Encoding.UTF8;
            foreach (string p in parameters.Split(';'))
            {
                if (p.StartsWith("CHARSET=", StringComparison.OrdinalIgnoreCase))
                {
                    try { enc = Encoding.GetEncoding(p.Substring(8)); }
                    catch (ArgumentException) { }
                }
            }
            List<byte> bytes = new List<byte>();
            for (int i = 0; i < value.Length; i++)
            {
                if (value[i] == '=' && i + 2 < value.Length && Uri.IsHexDigit(value[i + 1]) && Uri.IsHexDigit(value[i + 2]))
                {
                    bytes.Add(Convert.ToByte(value.Substring(i + 1, 2), 16));
                    i += 2;
                }
                else
                {
                    bytes.AddRange(enc.GetBytes(value[i].ToString()));
                }
            }
            return enc.GetString(bytes.ToArray());
        }

        public static string Escape(string value)
        {
            return (value ?? string.Empty).Replace("\\", "\\\\").Replace("\r\n", "\\n").Replace("\n", "\\n").Replace(",", "\\,").Replace(";", "\\;");
        }

        public static string Unescape(string value)
        {
            StringBuilder sb = new StringBuilder();
            string v = value ?? string.Empty;
            for (int i = 0; i < v.Length; i++)
            {
                if (v[i] == '\\' && i + 1 < v.Length)
                {
                    char n = v[++i];
                    sb.Append(n == 'n' || n == 'N' ? '\n' : n);
                }
                else
                {
                    sb.Append(v[i]);
                }
            }
            return sb.ToString();
        }

        /// <summary>The ';'-separated parts of a structured value, unescaped, at least <paramref name="count"/> of them.</summary>
        public static string[] SplitParts(string value, int count)
        {
            List<string> parts = new List<string>();
            StringBuilder current = new StringBuilder();
            string v = value ?? string.Empty;
            for (int i = 0; i < v.Length; i++)
            {
                if (v[i] == '\\' && i + 1 < v.Length)
                {
                    current.Append(v[i]).Append(v[i + 1]);
                    i++;
                }
                else if (v[i] == ';')
                {
                    parts.Add(Unescape(current.ToString()));
                    current.Length = 0;
                }
                else
                {
                    current.Append(v[i]);
                }
            }
            parts.Add(Unescape(current.ToString()));
            while (parts.Count < count)
                parts.Add(string.Empty);
            return parts.ToArray();
        }

        public static string JoinParts(params string[] parts)
        {
            string[] escaped = new string[parts.Length];
            for (int i = 0; i < parts.Length; i++)
                escaped[i] = Escape(parts[i]);
            return string.Join(";", escaped);
        }

        /// <summary>Appends a long line folded at 75 characters.</summary>
        public static void AppendFolded(StringBuilder sb, string line)
        {
            for (int i = 0; i < line.Length; i += 74)
            {
                if (i > 0)
                    sb.Append(' ');
                sb.Append(line, i, Math.Min(74, line.Length - i)).Append("\r\n");
            }
        }
    }
}
