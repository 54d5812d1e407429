// Weather stand-in (see Program.cs): the three forecast services the weather controls read
// (php.weather.sina.com.cn/xml.php for tbMiniWeather, i.tianqi.com/index.php and
// weather.example/search for tbWeatherControl), the address-by-IP lookup and a city search.
// Forecasts are today, tomorrow and the day after from weather.txt; an unknown city gets a
// reply without that city's name, which the controls read as "not found". Data: weather.txt,
// weather-ip.txt.
using System;
using System.Linq;
using System.Text;

namespace WebStandIn
{
    internal static class Weather
    {
        // weather.txt columns: code, city, pinyin, province, then one "low,high,sky,wind" per day
        const int Code = 0, City = 1, Pinyin = 2, Province = 3, Today = 4;

        public static Reply Handle(Request req)
        {
            if (req.HostIs("php.weather.sina.com.cn") && req.PathLower == "/xml.php") return Sina(req);
            if (req.HostIs("i.tianqi.com") && req.PathLower == "/index.php") return Tianqi(req);
            if (req.HostIs("weather.example") && req.PathLower == "/search") return Search(req);
            if (req.PathLower == "/weather/cities") return Cities(req);
            return null;
        }

        /// <summary>The row whose code, city or pinyin is the given name.</summary>
        static string[] Find(string name)
        {
            name = name.Trim();
            if (name.Length == 0) return null;
            return Program.Table("weather.txt").FirstOrDefault(r =>
                r[Code] == name || r[City] == name || r[Pinyin].Equals(name, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>low, high, sky, wind of day 0..2.</summary>
        static string[] Day(string[] row, int day)
        {
            return row[Today + Math.Max(0, Math.Min(2, day))].Split(',');
        }

        static string Range(string[] d) { return d[0] + "℃～" + d[1] + "℃"; }

        /// <summary>GB2312 XML: Weather with city and status1..3 (temperature, status, wind); with day=N that day as status1.</summary>
        static Reply Sina(Request req)
        {
            var row = Find(req["city"]);
            var sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"gb2312\"?>\n<Profiles>\n");
            if (row != null)
            {
                int first = 0, count = 3;
                if (req["day"].Length > 0) { int.TryParse(req["day"], out first); count = 1; }
                sb.AppendFormat("<Weather>\n<city>{0}</city>\n<query>{1}</query>\n", Program.Esc(row[City]), Program.Esc(req["city"]));
                for (int i = 0; i < count; i++)
                {
                    string[] d = Day(row, first + i);
                    sb.AppendFormat("<status{0}><temperature>{1}</temperature><status>{2}</status><wind>{3}</wind></status{0}>\n",
                        i + 1, Range(d), Program.Esc(d[2]), Program.Esc(d[3]));
                }
                sb.AppendFormat("<savedate_weather>{0:yyyy-MM-dd}</savedate_weather>\n</Weather>\n", DateTime.Today.AddDays(first));
            }
            sb.Append("</Profiles>\n");
            return Reply.Xml(sb.ToString(), Program.GB2312);
        }

        /// <summary>
        /// GB2312 HTML whose div class="fl_l" holds "low℃星sky星high星wind|low℃星sky星high星wind"
        /// (day part, night part) for today.
        /// </summary>
        static Reply Tianqi(Request req)
        {
            var row = Find(req["cityid"]);
            if (row == null) return Reply.Html("<html><body><div class=\"fl_l\"></div></body></html>", Program.GB2312);
            string[] d = Day(row, 0);
            string part = d[0] + "℃星" + d[2] + "星" + d[1] + "星" + d[3];
            return Reply.Html(string.Format("<html><head><title>{0}</title></head><body>\n<div class=\"fl_l\">{1}|{1}</div>\n</body></html>", Program.Esc(row[City]), Program.Esc(part)), Program.GB2312);
        }

        /// <summary>
        /// UTF-8 HTML: the city's name, then one div with dt (today), dl (tomorrow) and dd (the
        /// day after), each holding temperature range, sky and icon name.
        /// </summary>
        static Reply Search(Request req)
        {
            var row = Find(req["city"]);
            if (row == null) return Reply.Html("<html><body><p>not found</p></body></html>");
            var sb = new StringBuilder();
            sb.AppendFormat("<html><body>\n<p class=\"city\" title=\"{1}\">{0}</p>\n<div>", Program.Esc(row[City]), Program.Esc(req["city"]));
            string[] tags = { "dt", "dl", "dd" };
            for (int i = 0; i < 3; i++)
            {
                string[] d = Day(row, i);
                sb.AppendFormat("<{0}><b>{1}</b><b>{2}</b><b>{3}</b></{0}>", tags[i], Range(d), Program.Esc(d[2]), Icon(d[2]));
            }
            sb.Append("</div>\n</body></html>\n");
            return Reply.Html(sb.ToString());
        }

        static string Icon(string sky)
        {
            if (sky.Contains("雪")) return "snow";
            if (sky.Contains("雨")) return "rain";
            if (sky.Contains("晴")) return sky.Contains("云") ? "partly_cloudy" : "sunny";
            return "cloudy";
        }

        /// <summary>
        /// The address of ?q= (an IP; the caller's own when empty) by the longest prefix of
        /// weather-ip.txt, as var IPData = new Array("ip","","province","city").
        /// </summary>
        public static Reply AddressByIp(Request req)
        {
            string ip = req["q"].Length > 0 ? req["q"] : req["ip"].Length > 0 ? req["ip"] : req.Raw.RemoteEndPoint.Address.ToString();
            var hit = Program.Table("weather-ip.txt").Where(r => ip.StartsWith(r[0])).OrderByDescending(r => r[0].Length).FirstOrDefault();
            var row = hit == null ? null : Find(hit[1]);
            string province = row == null ? "" : row[Province], city = row == null ? "" : row[City];
            return Reply.Text(string.Format("var IPData = new Array(\"{0}\",\"\",\"{1}\",\"{2}\");", ip, province, city), "text/javascript", Program.GB2312);
        }

        /// <summary>Cities whose name, pinyin, province or code contains ?q=: one "code|city|province" a line.</summary>
        static Reply Cities(Request req)
        {
            string q = req["q"].Trim();
            var rows = Program.Table("weather.txt").Where(r => q.Length == 0 || new[] { r[Code], r[City], r[Pinyin], r[Province] }
                .Any(f => f.IndexOf(q, StringComparison.OrdinalIgnoreCase) >= 0));
            return Reply.Text(string.Join("\n", rows.Select(r => r[Code] + "|" + r[City] + "|" + r[Province])) + "\n");
        }
    }
}
