using System;
using System.Collections.Generic;
using System.IO;
using Welmero.CoreFoundation;
using Xunit;

public class CoreFoundationSoftTests
{
    [Fact]
    public void StoredPackageIsReadBackWithItsValues()
    {
        SoftManageDB db = SoftManageDB.GetInstance();
        PackageInfo p = new PackageInfo();
        p.PackagePath = Path.Combine(Path.GetTempPath(), "corefnd-" + Guid.NewGuid().ToString("N"), "Game 1.0.ipa");
        p.Identifier = "com.example.game";
        p.Name = "游戏";
        p.Version = "1.0";
        p.FileSize = 123456789012;
        p.GenreId = "6014";
        p.Genre = "Games";
        p.LastModifyDate = new DateTime(2012, 3, 4, 5, 6, 7);

        db.Update_soft_info(new List<PackageInfo> { p });

        PackageInfo back = db.Get_AllSoft_info()[p.PackagePath.ToLowerInvariant()];
        Assert.Equal("游戏", back.Name);
        Assert.Equal("1.0", back.Version);
        Assert.Equal(123456789012, back.FileSize);
        Assert.Equal(p.LastModifyDate, back.LastModifyDate);
        Assert.Equal("Games", db.Get_GenreText_by_GenreId("6014", null));
    }
}
