using System.Collections.Generic;
using Welmero.CoreFoundation;
using Xunit;

public class CoreFoundationvCardTests
{
    [Fact]
    public void WrittenCardIsReadBack()
    {
        vCard card = new vCard();
        card.Items.Add(new vName("张", "三", "", "", ""));
        card.FullName = "张三";
        card.PhoneNumbers.Add("+86 10 1234", vLabelType.Cell, "");
        card.Emails.Add("a@example.com", vLabelType.Other, "私人");
        card.Addresses.Add(vLabelType.Home, "", "", "", "Street 1; back", "City", "Province", "100000", "China", "cn");
        card.Note = new vNote("one, two\nthree", card);

        vCard back = vCardHelper.Parse(card.ToString())[0];

        Assert.Equal("张", back.Name.LastName);
        Assert.Equal("三", back.Name.FirstName);
        Assert.Equal(vLabelType.Cell, back.PhoneNumbers[0].Type);
        Assert.Equal("私人", back.Emails[0].Label);
        Assert.Equal("Street 1; back", back.Addresses[0].Street);
        Assert.Equal("cn", back.Addresses[0].CountryCode);
        Assert.Equal("one, two\nthree", back.Note.Value);
    }

    [Fact]
    public void QuotedPrintableCardOfVersionTwoIsRead()
    {
        string text = "BEGIN:VCARD\r\nVERSION:2.1\r\nN;CHARSET=UTF-8;ENCODING=QUOTED-PRINTABLE:=E5=BC=A0;=E4=B8=89;;;\r\n" +
                      "TEL;HOME;VOICE:123\r\nEND:VCARD\r\n";

        List<vCard> cards = vCardHelper.Parse(text);

        Assert.Equal("张", cards[0].Name.LastName);
        Assert.Equal("三", cards[0].Name.FirstName);
        Assert.Equal(vLabelType.Home, cards[0].PhoneNumbers[0].Type);
    }
}
