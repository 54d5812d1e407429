/*
 * Loads a three-day forecast for a city into the shared weatherItems list and repaints the control
 * with the result. LoadWeather first tries FetchForecastTable, which parses one fetched page into
 * up to three dated rows. When that gives fewer than three rows, it falls back to BuildCityTable,
 * which downloads each day separately through DownloadWeatherText and cleans the text with
 * CleanText and RegexReplace. A table with exactly three rows becomes tbWeatherData items, and any
 * other result puts the control into its unknown-weather state. Either way, the flags
 * hasCachedData, hasDetailLoaded and isInitialized are updated before Invalidate.
 */
using System;
using System.Data;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Xml;
using App.Metadata;
using Microsoft.VisualBasic.CompilerServices;
using ResourceStrings;

namespace Welmero.Components
{
  public partial class tbWeatherControl : Control
  {
    /// <summary>
    /// The city is read with ToString before any check, so it must not be null. Status, detail form
    /// and flags all follow from how many items the chosen table yields.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal void LoadWeather(object city)
    {
      // An empty city is replaced by the value from GetDefaultCity, and the save handler is raised only
      // when that value is itself non-empty.
      if (Operators.CompareString(city.ToString(), "", false) == 0)
      {
        city = GetDefaultCity();
        if (Operators.CompareString(city.ToString(), "", false) != 0)
        {
          CitySaveHandler handler = CitySave;
          if (handler != null)
            handler(Conversions.ToString(city));
        }
      }
      // The city is applied before any download, so it is set even when no forecast is found.
      UpdateCity(this, Conversions.ToString(city));
      DataTable table = FetchForecastTable(Conversions.ToString(city));
      // FetchForecastTable can return a table with zero to two rows when the page lacks the
      // address or parsing fails partway, and any count below three sends control to the fallback.
      if (table == null || table.Rows.Count < 3)
      {
        string cityCode = GetCityCode(Conversions.ToString(city));
        // With an empty city code the fallback is skipped and the short table from the first
        // source is kept, which then yields no items.
        if (cityCode.Length > 0)
          table = BuildCityTable(cityCode);
      }
      // The list is cleared before rebuilding, so a failed load leaves it empty and reaches the
      // unknown-weather branch instead of showing stale items.
      weatherItems.Clear();
      // Exactly three rows are required. A fallback table in which one day was skipped has two
      // rows and produces no items at all.
      if (table != null && table.Rows.Count == 3)
      {
        // These are passed by ref and not reset for each row, so a row keeps the previous row's
        // values unless ParseTemperatureRange assigns them.
        int temperature1 = 0;
        int temperature2 = 0;
        string weatherText = "";
        Weather weather = Weather.sun;
        for (int index = 0; index <= table.Rows.Count - 1; index++)
        {
          DataRow row = table.Rows[index];
          ParseTemperatureRange(Conversions.ToString(ConvertOrDefault(row[StringLookup.p18xvyBBA(241688)], "")), ref temperature1, ref temperature2);
          weatherText = Conversions.ToString(ConvertOrDefault(row[StringLookup.p18xvyBBA(241714)], ""));
          weather = ParseWeather(weatherText);
          // Each item gets the date and description fields of its row, a literal 0, and both a
          // large image and a small icon derived from the parsed weather.
          weatherItems.Add(new tbWeatherData(
            Conversions.ToString(ConvertOrDefault(row[StringLookup.p18xvyBBA(241740)], "")),
            temperature1,
            temperature2,
            weatherText,
            Conversions.ToString(ConvertOrDefault(row[StringLookup.p18xvyBBA(241760)], "")),
            0,
            weather,
            (Image) GetWeatherImageOf(this, weather),
            GetSmallWeatherIcon(weather)));
        }
      }
      // The first item, the earliest day, drives the status display. The detail form, when open,
      // receives the list by reference.
      if (weatherItems.Count > 0)
      {
        ShowStatus(weatherItems[0]);
        if (detailForm != null)
          detailForm.LoadData(ref weatherItems);
        hasCachedData = true;
        hasDetailLoaded = true;
      }
      else
      {
        tbWeatherValue = Weather.unknow;
        // When the city is empty, the address falls back to defaultAddress.
        tbAddress = Operators.ConditionalCompareObjectNotEqual(city, "", false) ? Conversions.ToString(city) : defaultAddress;
        hasDetailLoaded = false;
        hasCachedData = false;
      }
      // Set in both branches, so the next paint treats the control as initialized even with no
      // data.
      isInitialized = true;
      Invalidate();
    }

    /// <summary>
    /// Builds a six-column table whose address column defaults to the given address, so every added
    /// row carries it. Rows are added only when the page contains the address past index 0. Any
    /// exception during parsing is swallowed, and the table is returned with whatever rows were
    /// added before the failure.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    private DataTable FetchForecastTable(string address)
    {
      Encoding encoding = Encoding.GetEncoding(StringLookup.p18xvyBBA(241772));
      string url = string.Format(StringLookup.p18xvyBBA(241788), UrlEncodeText(address, encoding));
      string html = GetUrlPage(url, encoding);
      DataTable dataTable = new DataTable();
      dataTable.Columns.AddRange(new DataColumn[6]
      {
        new DataColumn(StringLookup.p18xvyBBA(241888), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219))),
        new DataColumn(StringLookup.p18xvyBBA(241908), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777401))),
        new DataColumn(StringLookup.p18xvyBBA(241920), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219))),
        new DataColumn(StringLookup.p18xvyBBA(241946), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219))),
        new DataColumn(StringLookup.p18xvyBBA(241972), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219))),
        new DataColumn(StringLookup.p18xvyBBA(241984), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219)))
      });
      dataTable.Columns[StringLookup.p18xvyBBA(242006)].DefaultValue = address;
      try
      {
        if (!string.IsNullOrEmpty(html) && html.IndexOf(address, 0) > 0)
        {
          int start = html.IndexOf(StringLookup.p18xvyBBA(242026), 0);
          int end = html.IndexOf(StringLookup.p18xvyBBA(242038), 0);
          // The slice runs from the start marker to six characters past the start of the end
          // marker. If either marker is missing, Substring throws and the catch leaves the table
          // empty.
          html = html.Substring(start, end - start + 6);
          XmlDataDocument document = new XmlDataDocument();
          // Clearing the resolver stops LoadXml from fetching external resources named in the
          // page.
          document.XmlResolver = null;
          document.LoadXml(html);

          DataRow newRow = dataTable.NewRow();
          // The three rows are dated today, today plus one and today plus two, and they read child
          // nodes 0, 1 and 2 of the matched elements.
          DateTime today = DateTime.Now.Date;
          newRow[StringLookup.p18xvyBBA(242054)] = today;
          newRow[StringLookup.p18xvyBBA(242066)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242092)).Item(0).ChildNodes[0].InnerText;
          newRow[StringLookup.p18xvyBBA(242106)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242132)).Item(0).ChildNodes[1].InnerText;
          newRow[StringLookup.p18xvyBBA(242146)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242158)).Item(0).ChildNodes[2].InnerText;
          // The combined field is formatted from values already set on this same row, so it must
          // come after them.
          newRow[StringLookup.p18xvyBBA(242172)] = string.Format(StringLookup.p18xvyBBA(242194),
            newRow[StringLookup.p18xvyBBA(242274)],
            newRow[StringLookup.p18xvyBBA(242294)],
            newRow[StringLookup.p18xvyBBA(242306)],
            newRow[StringLookup.p18xvyBBA(242332)],
            newRow[StringLookup.p18xvyBBA(242358)]);
          dataTable.Rows.Add(newRow);

          newRow = dataTable.NewRow();
          newRow[StringLookup.p18xvyBBA(242370)] = today.AddDays(1.0);
          newRow[StringLookup.p18xvyBBA(242382)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242408)).Item(0).ChildNodes[0].InnerText;
          newRow[StringLookup.p18xvyBBA(242428)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242454)).Item(0).ChildNodes[1].InnerText;
          newRow[StringLookup.p18xvyBBA(242474)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242486)).Item(0).ChildNodes[2].InnerText;
          newRow[StringLookup.p18xvyBBA(242506)] = string.Format(StringLookup.p18xvyBBA(242528),
            newRow[StringLookup.p18xvyBBA(242608)],
            newRow[StringLookup.p18xvyBBA(242628)],
            newRow[StringLookup.p18xvyBBA(242640)],
            newRow[StringLookup.p18xvyBBA(242666)],
            newRow[StringLookup.p18xvyBBA(242692)]);
          dataTable.Rows.Add(newRow);

          newRow = dataTable.NewRow();
          newRow[StringLookup.p18xvyBBA(242704)] = today.AddDays(2.0);
          newRow[StringLookup.p18xvyBBA(242716)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242742)).Item(0).ChildNodes[0].InnerText;
          newRow[StringLookup.p18xvyBBA(242764)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242790)).Item(0).ChildNodes[1].InnerText;
          newRow[StringLookup.p18xvyBBA(242812)] = document.GetElementsByTagName(StringLookup.p18xvyBBA(242824)).Item(0).ChildNodes[2].InnerText;
          newRow[StringLookup.p18xvyBBA(242846)] = string.Format(StringLookup.p18xvyBBA(242868),
            newRow[StringLookup.p18xvyBBA(242948)],
            newRow[StringLookup.p18xvyBBA(242968)],
            newRow[StringLookup.p18xvyBBA(242980)],
            newRow[StringLookup.p18xvyBBA(243006)],
            newRow[StringLookup.p18xvyBBA(243032)]);
          dataTable.Rows.Add(newRow);
        }
      }
      catch (Exception)
      {
      }
      return dataTable;
    }

    /// <summary>
    /// Fills one row per day for days 0 to 2 from DownloadWeatherText. An empty download or a half
    /// with fewer than four tokens abandons the whole table with null. A reply with no '|' skips
    /// only that day, leaving fewer than three rows.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    private DataTable BuildCityTable(string cityCode)
    {
      DataTable dataTable = new DataTable();
      dataTable.Columns.AddRange(new DataColumn[5]
      {
        new DataColumn(StringLookup.p18xvyBBA(243044), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219))),
        new DataColumn(StringLookup.p18xvyBBA(243064), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777401))),
        new DataColumn(StringLookup.p18xvyBBA(243076), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219))),
        new DataColumn(StringLookup.p18xvyBBA(243102), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219))),
        new DataColumn(StringLookup.p18xvyBBA(243128), Type.GetTypeFromHandle(MetadataResolver.GetTypeHandle(16777219)))
      });
      dataTable.Columns[StringLookup.p18xvyBBA(243140)].DefaultValue = cityCode;
      // Read once, so all three days take their condition and icon from the same half of the
      // reply.
      bool useFirstPart = IsDayTimeOf(this);
      DateTime today = DateTime.Now.Date;
      for (int day = 0; day <= 2; day++)
      {
        string text = DownloadWeatherText(cityCode, day);
        if (string.IsNullOrEmpty(text))
          return null;
        string[] parts = text.Split('|');
        if (parts.Length < 2)
          continue;
        // Both halves are split on every character of the looked-up separator string, with empty
        // entries dropped, so runs of separators count as one.
        string[] firstPart = parts[0].Split(StringLookup.p18xvyBBA(243160).ToCharArray(), StringSplitOptions.RemoveEmptyEntries);
        string[] secondPart = parts[1].Split(StringLookup.p18xvyBBA(243166).ToCharArray(), StringSplitOptions.RemoveEmptyEntries);
        if (firstPart.Length < 4 || secondPart.Length < 4)
          return null;
        DataRow newRow = dataTable.NewRow();
        newRow[StringLookup.p18xvyBBA(243172)] = today.AddDays(day);
        // Combines token 1 of the second half and token 1 of the first half around a looked-up
        // separator, in that order.
        newRow[StringLookup.p18xvyBBA(243184)] = secondPart[1] + StringLookup.p18xvyBBA(243210) + firstPart[1];
        // The flag from IsDayTimeOf picks which half of the reply supplies the condition
        // text and icon field.
        newRow[StringLookup.p18xvyBBA(243216)] = useFirstPart
          ? firstPart[0].Replace(StringLookup.p18xvyBBA(243242), "")
          : secondPart[0].Replace(StringLookup.p18xvyBBA(243252), "");
        newRow[StringLookup.p18xvyBBA(243262)] = useFirstPart ? firstPart[2] : secondPart[2];
        dataTable.Rows.Add(newRow);
      }
      return dataTable;
    }

    /// <summary>
    /// Fetches the page for one city code and day offset and extracts the text between one start
    /// and one end marker through MatchStrings. Only the first match is used, HTML-decoded and then
    /// cleaned. Any failure returns an empty string, which makes BuildCityTable return null.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    private string DownloadWeatherText(string cityCode, int day)
    {
      string result = "";
      try
      {
        string url = string.Format(StringLookup.p18xvyBBA(243274), UrlEncodeText(cityCode), day);
        string html = GetUrlPage(url, Encoding.GetEncoding(StringLookup.p18xvyBBA(243408)));
        string startMarker = StringLookup.p18xvyBBA(243424);
        DataTable dataTable = (DataTable) MatchStrings(this, html, new string[1] { startMarker }, new string[1] { StringLookup.p18xvyBBA(243484) });
        if (dataTable != null && dataTable.Rows.Count > 0)
        {
          result = (string) HtmlDecodeText(dataTable.Rows[0][StringLookup.p18xvyBBA(243498)].ToString());
          result = CleanText(result);
        }
      }
      catch (Exception)
      {
      }
      return result;
    }

    /// <summary>
    /// Removes every regex match and two literal substrings, then trims spaces, carriage returns
    /// and line feeds from both ends only. Inner line breaks are kept.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    private string CleanText(string str)
    {
      string cleaned = RegexReplace(str, StringLookup.p18xvyBBA(243512), "").Replace(StringLookup.p18xvyBBA(243534), "").Replace(StringLookup.p18xvyBBA(243540), "");
      char[] chArray = new char[3]
      {
        ' ',
        '\r',
        '\n'
      };
      return cleaned.Trim(chArray);
    }

    /// <summary>
    /// A new Regex is built on each call. Multiline makes ^ and $ match at every line boundary
    /// rather than only at the ends of the input.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    private string RegexReplace(string input, string pattern, string replacement)
    {
      return new Regex(pattern, RegexOptions.Multiline | RegexOptions.Compiled).Replace(input, replacement);
    }
  }
}
