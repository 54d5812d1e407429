/*
 * Numbers entity kinds 1 to 16 with no zero member, so a default value matches no named kind.
 */
namespace SharePodLib.Parsers.Artwork
{
    public enum pNameENT
    {
        AdditionalAssetAttributes=1,
        Adjustment=2,
        AlbumList=3,
        Face=4,
        GenericAlbum=5,
        Album=6,
        FaceAlbum=7,
        PhotoStreamAlbum=8,
        WallpaperAlbum=9,
        FetchingAlbum=10,
        GenericAsset=11,
        Asset=12,
        MessagesAsset=13,
        WallpaperAsset=14,
        Keyword=15,
        SidecarFile=16,
        // The names the photo screens give the same entities.
        ALBUM=Album,
        /// <summary>
        /// Each alias shares a number with an earlier member, so ToString on that number may return
        /// either name.
        /// </summary>
        PHOTO=Asset,
        SortedItemEntity=AdditionalAssetAttributes,
        SimpleAlbumItemID=GenericAlbum,
    }
}
