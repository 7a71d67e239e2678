/*
 * Unit tests for the Shift-JIS byte string helpers, the date difference, file and folder listing,
 * the event log summary and the stopped-service report. Each test builds its inputs in a fresh
 * temporary folder from NewFolder. The event log and service tests set environment variables so
 * that Mono's event log and the ServiceController stub read from files in that folder.
 */
using System;
using System.IO;
using System.Linq;
using Xunit;

namespace ZenvaVex.Tests
{
    public class FunctionsTests
    {
        /// <summary>
        /// Names the folder by a new GUID, so no two tests share files.
        /// </summary>
        private static string NewFolder()
        {
            var strFolder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(strFolder);
            return strFolder;
        }

        [Fact]
        public void Character_CountsAndCutsByShiftJisBytes()
        {
            var objCharacter = new Character();
            // Counts Shift-JIS bytes: three kana at two bytes each plus three ASCII letters give
            // 9.
            Assert.Equal(9, objCharacter.LenB("あいうabc"));
            Assert.Equal("あい", objCharacter.LeftB("あいうabc", 4));
            // MidB's start is 1-based, so bytes 3 to 6 are the second and third kana.
            Assert.Equal("いう", objCharacter.MidB("あいうabc", 3, 4));
            // A start past the last byte gives an empty string, not an error.
            Assert.Equal("", objCharacter.MidB("あいうabc", 20, 2));
            // The last five bytes are one kana (2) and "abc" (3).
            Assert.Equal("うabc", objCharacter.RightB("あいうabc", 5));
            Assert.Equal("ababab", objCharacter.Repeat("ab", 3));
        }

        [Fact]
        public void DateTime_GivesTheTimeBetweenTwoDates()
        {
            var datDiff = new DateTime().gfnc_datTimeDiff(new System.DateTime(2024, 5, 1, 10, 0, 0), new System.DateTime(2024, 5, 1, 11, 30, 15));
            // Only TimeOfDay is checked: 10:00:00 to 11:30:15 gives 1:30:15.
            Assert.Equal(new TimeSpan(1, 30, 15), datDiff.TimeOfDay);
        }

        [Fact]
        public void FileSystem_ListsFilesAndFoldersForAPattern()
        {
            var strFolder = NewFolder();
            Directory.CreateDirectory(Path.Combine(strFolder, "sub"));
            Directory.CreateDirectory(Path.Combine(strFolder, "sub", "deeper"));
            File.WriteAllText(Path.Combine(strFolder, "a.txt"), "12345");
            File.WriteAllText(Path.Combine(strFolder, "b.log"), "");
            File.WriteAllText(Path.Combine(strFolder, "sub", "c.txt"), "");
            var objFileSystem = new FileSystem();
            var strPattern = Path.Combine(strFolder, "*.txt");

            // Without the recursive flag only the top folder is searched, so sub/c.txt is left
            // out; the count below passes true and finds it too, giving 2.
            Assert.Equal(new[] { Path.Combine(strFolder, "a.txt") }, objFileSystem.gfnc_strFileName(strPattern));
            Assert.Equal(2, objFileSystem.gfnc_intFileCount(strPattern, true));
            // Likewise "*" names only sub at the top level, while the recursive count adds
            // sub/deeper.
            Assert.Equal(new[] { Path.Combine(strFolder, "sub") }, objFileSystem.gfnc_strFolderName(Path.Combine(strFolder, "*")));
            Assert.Equal(2, objFileSystem.gfnc_intFolderCount(Path.Combine(strFolder, "*"), true));

            var objTable = objFileSystem.gfnc_objFileList(strPattern);
            Assert.Equal(new[] { "FileName", "FileSize", "CreationTime", "LastWriteTime" },
                         objTable.Columns.Cast<System.Data.DataColumn>().Select(c => c.ColumnName));
            // FileSize holds a long: the five characters written give 5L.
            Assert.Equal(5L, objTable.Rows[0]["FileSize"]);
            Assert.True(objFileSystem.gfnc_blnExistFolder(strFolder));

            var strBig = Path.Combine(NewFolder(), "big.bin");
            // 3L << 30 is 3,221,225,472 bytes, above int.MaxValue, so the size must come through
            // as a long without overflow.
            using (var objStream = File.Create(strBig)) objStream.SetLength(3L << 30);
            Assert.Equal(3L << 30, objFileSystem.gfnc_objFileList(strBig).Rows[0]["FileSize"]);
            File.Delete(strBig);
        }

        [Fact]
        public void FileSystem_GivesNoTableWhenNoFileMatches()
        {
            // No matching file gives null rather than an empty table.
            Assert.Null(new FileSystem().gfnc_objFileList(Path.Combine(NewFolder(), "*.txt")));
        }

        [Fact]
        public void EventLog_ListsEachLogsErrorsAndWarningsUnderItsOwnHeading()
        {
            // Points Mono's event log at a new local folder, so the test reads only the entries it
            // writes.
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" + NewFolder());
            System.Diagnostics.EventLog.CreateEventSource("SourceA", "LogA");
            System.Diagnostics.EventLog.CreateEventSource("SourceB", "LogB");
            // Browser shares LogB with SourceB, so only the source passed in is left out while the
            // log's other entries stay.
            System.Diagnostics.EventLog.CreateEventSource("Browser", "LogB");
            System.Diagnostics.EventLog.WriteEntry("SourceA", "disk failed", System.Diagnostics.EventLogEntryType.Error);
            System.Diagnostics.EventLog.WriteEntry("SourceA", "all is well", System.Diagnostics.EventLogEntryType.Information);
            System.Diagnostics.EventLog.WriteEntry("SourceB", "memory low", System.Diagnostics.EventLogEntryType.Warning);
            System.Diagnostics.EventLog.WriteEntry("Browser", "black-listed", System.Diagnostics.EventLogEntryType.Error);

            var strLog = new EventLog().gfnc_strGetEventLog(new[] { "Browser" });

            var intLogA = strLog.IndexOf("Log: LogA");
            var intLogB = strLog.IndexOf("Log: LogB");
            // Each entry must lie after its own log's heading and before the other one; when the
            // other heading comes first the upper bound is int.MaxValue, so the logs may appear in
            // either order.
            Assert.InRange(strLog.IndexOf("disk failed"), intLogA, intLogB < intLogA ? int.MaxValue : intLogB);
            Assert.InRange(strLog.IndexOf("memory low"), intLogB, intLogA < intLogB ? int.MaxValue : intLogA);
            // Information entries are not listed.
            Assert.DoesNotContain("all is well", strLog);
            Assert.DoesNotContain("black-listed", strLog);
        }

        [Fact]
        public void Service_ListsTheServicesThatAreNotRunning()
        {
            var strFile = Path.Combine(NewFolder(), "services.txt");
            // Each line follows the stub's tab-separated format: name, display name, status.
            File.WriteAllLines(strFile, new[] { "Spooler\tPrint Spooler\tStopped", "W32Time\tWindows Time\tRunning", "WSearch\tWindows Search\tStopped" });
            Environment.SetEnvironmentVariable("ZENVAVEX_SERVICES", strFile);
            var objService = new Service();

            // Null checks every service; the heading names the machine, each stopped service
            // follows by display name after a tab, and lines end in CRLF.
            Assert.Equal("■ pc1\r\n 次のサービスが停止しています。\r\n\tPrint Spooler\r\n\tWindows Search\r\n", objService.gfnc_strServiceLog(null, "pc1"));
            // A list narrows the check to the services it names: "w32time" matches W32Time in
            // another case, "search" picks out Windows Search, and the unnamed Print Spooler drops
            // out.
            Assert.Equal("■ pc1\r\n 次のサービスが停止しています。\r\n\tWindows Search\r\n", objService.gfnc_strServiceLog(new[] { "search", "w32time" }, "pc1"));
            // When no checked service is stopped the result is empty, without even the heading.
            Assert.Equal("", objService.gfnc_strServiceLog(new[] { "W32Time" }, "pc1"));
        }
    }
}
