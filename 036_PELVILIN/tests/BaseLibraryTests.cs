using System;
using System.IO;
using System.Linq;
using System.Text;
using PELVILIN.Common.DM.Objects;
using PELVILIN.Common.Utils;
using PELVILIN.Core.Utils;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using Xunit;

namespace PELVILIN.Tests
{
    public class BaseLibraryTests
    {
        [Fact]
        public void DocBlobRoundTripsThroughJsonStream()
        {
            // What the client posts on check-in and reads back: a blob with a document, its
            // properties, a reference and the signed-in user.
            DateTime lockDate = new DateTime(2024, 5, 6, 7, 8, 9, DateTimeKind.Utc);
            DocItem doc = new DocItem { EntityId = "42", DocName = "Bracket.ics", State = DMState.Release, DocContent = Convert.ToBase64String(new byte[] { 1, 2, 3 }) };
            doc.AddProperty(DocProperty.DM_DOC_PROP_NAME_LOCK_DATE, lockDate);
            doc.AddProperty(DocProperty.DM_DOC_PROP_NAME_FILE_CRC, -873187034);
            DocBlob blob = new DocBlob { KeepState = true, User = new DocUser { UserId = "7", Token = "t0k" } };
            blob.Documents.Add(doc);
            blob.References.Add(new DocReference { Parent = doc, Child = new DocItem { EntityId = "43", DocName = "Bolt.ics" }, ReferenceType = (int)PELVILIN.Core.Objects.ReferenceType.Normal });

            DocBlob back;
            using (Stream stream = JsonUtil.FromObjectToStream(blob))
            {
                back = JsonUtil.GetObjectFormStream<DocBlob>(stream);
            }

            Assert.True(back.KeepState);
            Assert.Equal("t0k", back.User.Token);
            Assert.Equal(7, back.User.UserId.ToLong());
            DocItem backDoc = Assert.Single(back.Documents);
            Assert.Equal(DMState.Release, backDoc.State);
            Assert.Equal(new byte[] { 1, 2, 3 }, ConvertUtil.ToByteArray(backDoc.DocContent));
            Assert.Equal(lockDate, ConvertUtil.ToDate(backDoc.PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_DATE)).ToUniversalTime());
            Assert.Equal(-873187034, ConvertUtil.ToInt(backDoc.PropertyValue(DocProperty.DM_DOC_PROP_NAME_FILE_CRC), false));
            DocReference backRef = Assert.Single(back.References);
            Assert.Equal("Bolt.ics", backRef.Child.DocName);
            Assert.Equal(1, backRef.ReferenceType);
        }

        [Fact]
        public void MainItemsOfADocumentAreTheOtherEndsOfItsLinks()
        {
            DocItem doc = new DocItem { EntityId = "42" };
            DocReferenceList references = new DocReferenceList();
            references.Add(new DocReference { Parent = doc, Child = new DocItem { EntityId = "43" } });
            references.Add(new DocReference { Parent = new DocItem { EntityId = "44" }, Child = doc });

            Assert.Equal(new[] { "43", "44" }, references.GetMainItemList(true, "42").List.Select(item => item.EntityId));
        }

        [Fact]
        public void FileCrcIsTheStandardCrc32()
        {
            string path = Path.Combine(Path.GetTempPath(), "pelvilin-crc-" + Guid.NewGuid().ToString("N") + ".txt");
            File.WriteAllBytes(path, Encoding.ASCII.GetBytes("123456789"));
            try
            {
                // 0xCBF43926, the CRC-32 check value, read as a signed int as the server sends it.
                Assert.Equal(unchecked((int)0xCBF43926), FileUtil.GetFileCRC(path));
            }
            finally
            {
                File.Delete(path);
            }
            Assert.Equal(0, FileUtil.GetFileCRC(path));
        }

        [Fact]
        public void StorageKeyOfFileIdHasFiveSections()
        {
            Assert.Equal("vault/0000/0000/0000/0012/3456.dat", PELVILINCommonUtil.GetAWSFilePath("vault", 123456));
            Assert.Equal("0000/0000/0000/0000/0007.ics", PELVILINCommonUtil.GetAWSFilePath(" ", 7, ".ics"));
        }

        [Fact]
        public void NameListSplitsUnevenTextAndJoins()
        {
            NameList tail = NameList.BreakupString("12345", 2, false);
            Assert.Equal(new[] { "12", "34", "5" }, tail.StringArray);
            NameList head = NameList.BreakupString("12345", 2, true);
            Assert.Equal(new[] { "1", "23", "45" }, head.StringArray);
            Assert.False(head.Add("23", true));
            head.Insert(0, "a");
            head.Separator = "|";
            Assert.Equal("a|1|23|45|", head.OutputToText(true));
            Assert.Equal(Path.Combine("a", "1", "23", "45"), FileUtil.CombinePaths(head));
        }
    }
}
