using System;
using System.Drawing;
using System.IO;
using System.Net;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Welmero.Components
{
	public partial class tbMiniWeather : UserControl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		private Image GetSmallWeatherIcon(Weather weather)
		{
			Image image = (Image)GetSmallUnknownImage();
			bool isDay = IsDaytime();
			switch ((int)weather - 1)
			{
				case 0:
					image = (Image)Interaction.IIf(isDay, My.Resources.Resources.sun_d_s, My.Resources.Resources.sun_n_s);
					break;
				case 1:
					image = (Image)Interaction.IIf(isDay, GetSmallCloudDayImage(), My.Resources.Resources.cloud_n_s);
					break;
				case 2:
					image = (Image)Interaction.IIf(isDay, My.Resources.Resources.shade_d_s, GetSmallShadeNightImage());
					break;
				case 3:
				case 7:
				case 8:
				case 9:
				case 21:
				case 22:
					image = (Image)Interaction.IIf(isDay, My.Resources.Resources.rain_light_d_s, My.Resources.Resources.rain_light_n_s);
					break;
				case 4:
					image = (Image)Interaction.IIf(isDay, My.Resources.Resources.thundershower_d_s, My.Resources.Resources.thundershower_n_s);
					break;
				case 5:
				case 19:
					image = (Image)GetSmallIceRainImage();
					break;
				case 6:
					image = (Image)GetSmallRainAndSnowImage();
					break;
				case 10:
				case 11:
				case 12:
				case 23:
				case 24:
				case 25:
					image = (Image)Interaction.IIf(isDay, My.Resources.Resources.rain_heavy_d_s, GetSmallHeavyRainNightImage());
					break;
				case 13:
				case 14:
				case 15:
				case 16:
				case 17:
				case 26:
				case 27:
				case 28:
					image = (Image)GetSmallSnowImage();
					break;
				case 18:
				case 29:
					image = (Image)Interaction.IIf(isDay, GetSmallFogDayImage(), GetSmallFogNightImage());
					break;
				case 20:
				case 30:
				case 31:
					image = My.Resources.Resources.dust_middle_s;
					break;
				case 32:
					image = My.Resources.Resources.unknow_s;
					break;
			}
			return image;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool IsDaytime()
		{
			DateTime dateTime = GetCurrentTime();
			TimeSpan timeOfDay = dateTime.TimeOfDay;
			TimeSpan dayStart = new TimeSpan(6, 0, 0);
			bool afterDayStart = timeOfDay >= dayStart;
			DateTime laterDateTime = GetCurrentTime();
			TimeSpan laterTimeOfDay = laterDateTime.TimeOfDay;
			TimeSpan dayEnd = new TimeSpan(18, 0, 0);
			if (afterDayStart & laterTimeOfDay < dayEnd)
			{
				return true;
			}
			return false;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private Weather ParseWeather(string weatherText)
		{
			string text = weatherText;
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275102), false) == 0)
			{
				return Weather.sun;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275108), false) == 0)
			{
				return Weather.cloud;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275116), false) == 0)
			{
				return Weather.shade;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275122), false) == 0)
			{
				return Weather.shower;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275130), false) == 0)
			{
				return Weather.thundershower;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275140), false) == 0)
			{
				return Weather.thundershowerAndHail;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275158), false) == 0)
			{
				return Weather.rainAndSnow;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275168), false) == 0)
			{
				return Weather.rain_light;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275176), false) == 0)
			{
				return Weather.rain_middle;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275184), false) == 0)
			{
				return Weather.rain_heavy;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275192), false) == 0)
			{
				return Weather.rain_storm;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275200), false) == 0)
			{
				return Weather.rain_stormheavy;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275210), false) == 0)
			{
				return Weather.rain_stormheavyMuch;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275222), false) == 0)
			{
				return Weather.snow_shower;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275230), false) == 0)
			{
				return Weather.snow_light;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275238), false) == 0)
			{
				return Weather.snow_middle;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275246), false) == 0)
			{
				return Weather.snow_heavy;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275254), false) == 0)
			{
				return Weather.snow_storm;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275262), false) == 0)
			{
				return Weather.fog;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275268), false) == 0)
			{
				return Weather.rain_ice;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275276), false) == 0)
			{
				return Weather.sand;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275286), false) == 0)
			{
				return Weather.rain_light2middle;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275300), false) == 0)
			{
				return Weather.rain_middle2heavy;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275314), false) == 0)
			{
				return Weather.rain_heavy2storm;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275328), false) == 0)
			{
				return Weather.rain_storm2stormHeavy;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275344), false) == 0)
			{
				return Weather.rain_stormHeavy2Much;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275364), false) == 0)
			{
				return Weather.snow_light2middle;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275378), false) == 0)
			{
				return Weather.snow_middle2heavy;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275392), false) == 0)
			{
				return Weather.snow_heavy2storm;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275406), false) == 0)
			{
				return Weather.dust_light;
			}
			if (Operators.CompareString(text, AppResources.StringTable.OGo3BI1tc(275414), false) == 0)
			{
				return Weather.dust_middle;
			}
			if (CompareText(text, AppResources.StringTable.OGo3BI1tc(275422), false) == 0)
			{
				return Weather.dust_heavy;
			}
			return Weather.unknow;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string FetchWeatherText()
		{
			string text = "";
			string html = DownloadPage((string)GetAddressLookupUrl(), Encoding.UTF8);
			if (ContainsText(html, AppResources.StringTable.OGo3BI1tc(275434)))
			{
				int start = IndexOfText(html, AppResources.StringTable.OGo3BI1tc(275444));
				if (start > 0)
				{
					int end = IndexOfText(html, AppResources.StringTable.OGo3BI1tc(275456), start);
					if (end > start)
					{
						checked
						{
							text = (string)SubstringOf(html, start + 4, end - start - 4);
						}
					}
				}
			}
			return text;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string ExtractWeatherField(string query)
		{
			string text = "";
			string html = DownloadPage((string)FormatText(Welmero.CoreFoundation.WebUrl.UrlGetAddressFromQQAddress, UrlEncodeGb2312(query)), (Encoding)GetAddressEncoding());
			if (ContainsText(html, AppResources.StringTable.OGo3BI1tc(275462)))
			{
				int start = IndexOfText(html, AppResources.StringTable.OGo3BI1tc(275472));
				if (start > 0)
				{
					int end = IndexOfText(html, AppResources.StringTable.OGo3BI1tc(275480), start);
					if (end > start)
					{
						checked
						{
							text = (string)SubstringOf(html, start + 2, end - start - 2);
						}
					}
				}
			}
			return text;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string DownloadPage(string url, Encoding encoding)
		{
			string text = null;
			try
			{
				HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
				WebResponse response = request.GetResponse();
				Stream stream = response.GetResponseStream();
				StreamReader reader = new StreamReader(stream, encoding);
				string content = reader.ReadToEnd();
				reader.Close();
				stream.Close();
				response.Close();
				text = (string)TrimContent(content);
			}
			catch (Exception)
			{
				text = string.Empty;
			}
			return text;
		}
	}
}
