// Music stand-in (see Program.cs): song search with download links, lyrics (by audio DNA, by
// id, by artist and title), album covers and the album-match pages of the music info form.
// Data: songs.txt, covers.txt, lyrics/, files/.
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Web;

namespace WebStandIn
{
    internal static class Music
    {
        // songs.txt columns
        const int Id = 0, Title = 1, Artist = 2, Album = 3, FileName = 4, Duration = 5, Dna = 6, Lrc = 7;

        public static Reply Handle(Request req)
        {
            switch (req.PathLower)
            {
                case "/music/search": return Search(req);
                case "/lrc/dna": return LyricsByDna(req);
                case "/lrc":
                    return Reply.Text(LyricsText(Program.Table("songs.txt").FirstOrDefault(s => s[Id] == req["id"])));
                case "/music/lrc/search": return LyricsSearch(req);
                case "/music/cover": return Cover(req);
                case "/music/willmatch": return Match(req);
                case "/music/matchtemp": return SongPage(req, Program.Table("songs.txt").FirstOrDefault(s => s[Id] == req["temp"] || s[Id] == req["tempid"]));
                case "/music/match":
                    // The album-match page of the program's MatchUrl (album= and music= ids); with
                    // dna/album/artist and no ids it is the page that looks for a match.
                    if (req["music"].Length == 0 && req["musicid"].Length == 0) return Match(req);
                    return SongPage(req, Program.Table("songs.txt").FirstOrDefault(s => s[Id] == req["music"] || s[Id] == req["musicid"]));
                case "/music/address": return SongAddress(req);
                case "/music/qqaddress": return Weather.AddressByIp(req);
                case "/music/matched": return Reply.Html(Program.Page("Match " + req["result"], ""));
            }
            return null;
        }

        static bool Like(string value, string query)
        {
            Func<string, string> norm = s => new string((s ?? "").Where(c => !char.IsWhiteSpace(c)).ToArray()).ToLowerInvariant();
            return norm(value).Contains(norm(query));
        }

        static string LyricsText(string[] song)
        {
            if (song == null || song.Length <= Lrc || song[Lrc].Length == 0) return "";
            string path = Program.DataFile("lyrics", song[Lrc]);
            return File.Exists(path) ? File.ReadAllText(path, Encoding.UTF8) : "";
        }

        /// <summary>?key= matches title, artist or album (no key: every song); links go straight to the .mp3. format=xml lists the same.</summary>
        static Reply Search(Request req)
        {
            string key = req["key"];
            var songs = Program.Table("songs.txt").Where(s => key.Length == 0 || Like(s[Title], key) || Like(s[Artist], key) || Like(s[Album], key)).ToList();
            var sb = new StringBuilder();
            if (req["format"] == "xml")
            {
                sb.Append("<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<songs>\n");
                foreach (var s in songs)
                    sb.AppendFormat("  <song id=\"{0}\" title=\"{1}\" artist=\"{2}\" album=\"{3}\" duration=\"{4}\" url=\"{5}\" />\n",
                        s[Id], Program.Esc(s[Title]), Program.Esc(s[Artist]), Program.Esc(s[Album]), s[Duration], Program.Esc(Program.FileUrl(req, s[FileName])));
                return Reply.Xml(sb.Append("</songs>\n").ToString());
            }
            sb.AppendFormat("<p id=\"count\">{0}</p>\n<table id=\"songs\">\n", songs.Count);
            foreach (var s in songs)
                sb.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td><a class=\"download\" href=\"{3}\">Download</a></td></tr>\n",
                    Program.Esc(s[Title]), Program.Esc(s[Artist]), Program.Esc(s[Album]), Program.Esc(Program.FileUrl(req, s[FileName])));
            return Reply.Html(Program.Page("Search: " + key, sb + "</table>"));
        }

        /// <summary>?code= (a song id): the song's download URL, "" for an unknown code.</summary>
        static Reply SongAddress(Request req)
        {
            var song = Program.Table("songs.txt").FirstOrDefault(s => s[Id] == req["code"]);
            return Reply.Text(song == null ? "" : Program.FileUrl(req, song[FileName]));
        }

        /// <summary>
        /// ?dna=&amp;duration= (or name= and serial=, the program's names) : {"lrcid":"ID","lrc":"URL-encoded LRC"} of the song with that DNA
        /// (and a duration within 2 s when one is given); lrcid -1 when none fits.
        /// </summary>
        static Reply LyricsByDna(Request req)
        {
            int duration;
            string dna = req["dna"].Length > 0 ? req["dna"] : req["name"];
            bool hasDuration = int.TryParse(req["duration"].Length > 0 ? req["duration"] : req["serial"], out duration);
            var song = Program.Table("songs.txt").FirstOrDefault(s => s[Dna] == dna &&
                (!hasDuration || Math.Abs(int.Parse(s[Duration]) - duration) <= 2));
            string lrc = LyricsText(song);
            if (lrc.Length == 0) return Reply.Text("{\"lrcid\":\"-1\",\"lrc\":\"\"}", "application/json");
            return Reply.Text("{\"lrcid\":\"" + song[Id] + "\",\"lrc\":\"" + HttpUtility.UrlEncode(lrc) + "\"}", "application/json");
        }

        /// <summary>?artist=&amp;title= : the songs with lyrics that fit, as result/lrc id artist title; fetch one with /lrc?id=.</summary>
        static Reply LyricsSearch(Request req)
        {
            var sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<result>\n");
            foreach (var s in Program.Table("songs.txt").Where(x => LyricsText(x).Length > 0 && Like(x[Title], req["title"]) && Like(x[Artist], req["artist"])))
                sb.AppendFormat("  <lrc id=\"{0}\" artist=\"{1}\" title=\"{2}\" url=\"{3}/lrc?id={0}\"></lrc>\n", s[Id], Program.Esc(s[Artist]), Program.Esc(s[Title]), req.Root);
            return Reply.Xml(sb.Append("</result>\n").ToString());
        }

        static string[] FindCover(string artist, string album)
        {
            return Program.Table("covers.txt").FirstOrDefault(c => album.Length > 0 && Like(c[1], album) && (artist.Length == 0 || Like(c[0], artist)));
        }

        /// <summary>?artist=&amp;album= : the cover image (format=url: its URL); 404 when the album has none.</summary>
        static Reply Cover(Request req)
        {
            var cover = FindCover(req["artist"], req["album"]);
            if (cover == null) return Reply.NotFound("no cover for " + req["album"]);
            return req["format"] == "url" ? Reply.Text(Program.FileUrl(req, cover[2])) : Reply.File(Program.DataFile("files", cover[2]));
        }

        /// <summary>
        /// The match page for a song (dna, album, artist): its link to /music/matched carries the
        /// result the program reads (result=success, tempid, album, artist, title, albumtype and
        /// FileHash = the cover's URL), or result=fail when nothing fits.
        /// </summary>
        static Reply Match(Request req)
        {
            var songs = Program.Table("songs.txt");
            var song = songs.FirstOrDefault(s => req["dna"].Length > 0 && s[Dna] == req["dna"])
                ?? songs.FirstOrDefault(s => req["album"].Length > 0 && Like(s[Album], req["album"]) && Like(s[Artist], req["artist"]));
            if (song == null)
                return Reply.Html(Program.Page("Match", string.Format("<a id=\"result\" href=\"{0}/music/matched?result=fail&amp;tempid={1}\">No match</a>",
                    req.Root, Math.Abs((req["dna"] + req["album"]).GetHashCode() % 100000))));
            var cover = FindCover(song[Artist], song[Album]);
            string link = string.Format("{0}/music/matched?result=success&tempid={1}&album={2}&artist={3}&title={4}&albumtype=0001&FileHash={5}",
                req.Root, song[Id], HttpUtility.UrlEncode(song[Album]), HttpUtility.UrlEncode(song[Artist]), HttpUtility.UrlEncode(song[Title]),
                cover == null ? "" : HttpUtility.UrlEncode(Program.FileUrl(req, cover[2])));
            return Reply.Html(Program.Page("Match", string.Format("<a id=\"result\" href=\"{0}\">{1} - {2}</a>", Program.Esc(link), Program.Esc(song[Artist]), Program.Esc(song[Title]))));
        }

        static Reply SongPage(Request req, string[] song)
        {
            if (song == null) return Reply.NotFound("no such song");
            var cover = FindCover(song[Artist], song[Album]);
            return Reply.Html(Program.Page(song[Album], string.Format("{0}<p>{1} - {2}</p>",
                cover == null ? "" : "<img id=\"cover\" src=\"" + Program.FileUrl(req, cover[2]) + "\"/>", Program.Esc(song[Artist]), Program.Esc(song[Title]))));
        }
    }
}
