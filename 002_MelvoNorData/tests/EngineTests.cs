/*
 * These xUnit tests check the MelvoNor storage engine against a temporary database file. Each test
 * instance gets its own unique path, and Dispose deletes that file afterwards. Create builds and
 * commits an Entries table and a Users table. With opens the engine for a single piece of work and
 * disposes it before returning. Most tests write in one With call, then reopen the file in a later
 * one, so each assertion sees only what was committed.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using MelvoNor.Data;
using MelvoNor.Files;
using Xunit;

namespace MelvoNor.Tests
{
    /// <summary>
    /// High lies above int.MaxValue, so the round trip in RowsAndBlobsSurviveReopen only passes if
    /// the full 64-bit value is stored.
    /// </summary>
    public enum Priority : long { Low = -1, High = 5000000000 }

    // Stand-ins for the program's record classes (DBEntry and its kin live in the WinForms
    // program, which this project does not reference): the same property types.
    public class Entry
    {
        public long RowKey { get; set; }
        public string Title { get; set; }
        /// <summary>
        /// NewEntry sets Note to null and the reopen test expects null back, so a stored null must
        /// not be replaced by this initializer.
        /// </summary>
        public string Note { get; set; } = "default";
        public ulong Size { get; set; }
        public bool InTrash { get; set; }
        public DateTime Created { get; set; }
        /// <summary>
        /// NewEntry leaves Deleted at this value, and the reopen test expects new DateTime(0) back.
        /// </summary>
        public DateTime Deleted { get; set; } = new DateTime(0);
        public DateTime Utc { get; set; }
        public Priority Priority { get; set; }
        public BlobStream Document { get; set; } = new BlobStream();
        /// <summary>
        /// This is a field, not a property, and the reopen test expects it to be null, so its value
        /// does not survive a stored row.
        /// </summary>
        public Stream DocumentSource;
        public string ReadOnlyName { get { return Title; } }
    }

    public class User
    {
        public string Name { get; set; }
    }

    public class Unsupported
    {
        /// <summary>
        /// A List&lt;int&gt; property makes setting a row throw NotSupportedException, as
        /// ErrorPaths checks.
        /// </summary>
        public List<int> Items { get; set; }
    }

    public class EngineTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so no two tests share a file.
        /// </summary>
        readonly string path = Path.Combine(Path.GetTempPath(), "melvonor-" + Guid.NewGuid().ToString("N") + ".db");

        public void Dispose()
        {
            File.Delete(path);
        }

        static Entry NewEntry(long key)
        {
            // Size is the largest ulong, and Created carries three extra ticks and Local kind. Utc
            // has Utc kind. The reopen test checks each of these exactly, kinds included.
            return new Entry { RowKey = key, Title = "t" + key, Note = null, Size = ulong.MaxValue, InTrash = true, Created = new DateTime(2020, 5, 6, 7, 8, 9, DateTimeKind.Local).AddTicks(3), Utc = DateTime.MinValue.ToUniversalTime(), Priority = Priority.High };
        }

        /// <summary>
        /// Creates the file with an entries table (keys given) and a users table, committed.
        /// </summary>
        void Create(params long[] keys)
        {
            using (var engine = StorageEngine.FromFile(path))
            {
                var entries = engine.Scheme.CreateXTable<long, Entry>(new Locator("Entries"));
                foreach (var key in keys)
                    entries[key] = NewEntry(key);
                // Each table is committed before the scheme is committed, and the tables are
                // closed only after that.
                entries.Commit();
                var users = engine.Scheme.CreateXTable<long, User>(new Locator("Users"));
                users[1] = new User { Name = "ann" };
                users.Commit();
                engine.Scheme.Commit();
                entries.Close();
                users.Close();
            }
        }

        /// <summary>
        /// The engine is disposed even when work throws, and the result is returned after disposal.
        /// Callers with nothing to return give back 0.
        /// </summary>
        T With<T>(Func<StorageEngine, T> work)
        {
            using (var engine = StorageEngine.FromFile(path))
                return work(engine);
        }

        static XTable<long, Entry> Entries(StorageEngine engine)
        {
            return engine.Scheme.OpenXTable<long, Entry>(new Locator("Entries"));
        }

        [Fact]
        public void RowsAndBlobsSurviveReopen()
        {
            using (var engine = StorageEngine.FromFile(path))
            {
                var table = engine.Scheme.CreateXTable<long, Entry>(new Locator("Entries"));
                var users = engine.Scheme.CreateXTable<long, User>(new Locator("Users"));
                foreach (var key in new long[] { 7, -3, 2 })
                {
                    var entry = NewEntry(key);
                    entry.DocumentSource = new MemoryStream(new byte[] { (byte)key, 1, 2 });
                    // This reserves three bytes at the current end of the table's file. The source
                    // is copied in and the stream disposed before the entry holding it is stored.
                    entry.Document = new BlobStream(table.RawFile, table.RawFile.Length, 3);
                    entry.DocumentSource.CopyTo(entry.Document);
                    entry.Document.Dispose();
                    table[key] = entry;
                }
                users[1] = new User { Name = "ann" };
                // The entries table is committed through a Transaction, while users is committed
                // directly.
                new Transaction(engine, table).Commit();
                users.Commit();
                engine.Scheme.Commit();
                table.Close();
            }

            using (var engine = StorageEngine.FromFile(path))
            {
                var table = Entries(engine);
                Assert.Equal(3UL, table.Count);
                // Rows were inserted as 7, -3, 2 but come back in ascending key order, with the
                // negative key first.
                Assert.Equal(new long[] { -3, 2, 7 }, table.Select(r => r.Key));
                var entry = table[7];
                var expected = NewEntry(7);
                Assert.Equal(new object[] { 7L, "t7", null, ulong.MaxValue, true, expected.Created, DateTimeKind.Local, new DateTime(0), expected.Utc, DateTimeKind.Utc, Priority.High, null },
                    new object[] { entry.RowKey, entry.Title, entry.Note, entry.Size, entry.InTrash, entry.Created, entry.Created.Kind, entry.Deleted, entry.Utc, entry.Utc.Kind, entry.Priority, entry.DocumentSource });
                // A reopened Document is not bound to a file, so File must be set before reading.
                entry.Document.File = table.RawFile;
                var bytes = new byte[4];
                // Asking for four bytes yields the three stored, and the fourth buffer byte stays
                // 0.
                Assert.Equal(3, entry.Document.Read(bytes, 0, 4));
                Assert.Equal(new byte[] { 7, 1, 2, 0 }, bytes);
                Assert.Equal("ann", engine.Scheme.OpenXTable<long, User>(new Locator("Users"))[1].Name);
            }
        }

        [Fact]
        public void UntypedOpenYieldsTheSameRows()
        {
            Create(5, 1);
            With(engine =>
            {
                // The untyped table boxes its keys, so lookups need a long such as 5L; a plain int
                // 5 would be a different key object.
                var table = engine.Scheme.OpenXTable(new Locator("Entries"));
                var rows = table.ToList();
                Assert.Equal(new object[] { 1L, 5L }, rows.Select(r => r.Key));
                Assert.All(rows, r => Assert.IsType<Entry>(r.Record));
                Assert.Equal("t5", ((Entry)table[5L]).Title);

                var changed = (Entry)rows[0].Record;
                changed.Title = "changed";
                table[1L] = changed;
                table.Commit();
                table.Close();
                return 0;
            });
            // A change written through the untyped table is read back through a typed one after
            // reopening.
            Assert.Equal("changed", With(engine => Entries(engine)[1].Title));
        }

        [Fact]
        public void DeleteLowersCountAndLasts()
        {
            Create(1, 2, 3);
            With(engine =>
            {
                var table = Entries(engine);
                table.Delete(2);
                // Deleting the absent key 9 does not throw, and the count falls only once, from 3
                // to 2.
                table.Delete(9);
                Assert.Equal(2UL, table.Count);
                table.Commit();
                return 0;
            });
            var keys = With(engine => Entries(engine).Select(r => r.Key).ToArray());
            Assert.Equal(new long[] { 1, 3 }, keys);
        }

        [Fact]
        public void UncommittedChangesAreGone()
        {
            Create(1);
            With(engine =>
            {
                var table = Entries(engine);
                table[2] = NewEntry(2);
                table.Delete(1);
                // A second instance does not see row 2, which is not yet committed.
                Assert.False(Entries(engine).Exists(2));
                // Closing without Commit discards both the insert and the delete.
                table.Close();
                return 0;
            });
            var keys = With(engine => Entries(engine).Select(r => r.Key).ToArray());
            Assert.Equal(new long[] { 1 }, keys);
        }

        [Fact]
        public void SeveralInstancesOfOneTable()
        {
            Create(1);
            With(engine =>
            {
                var outer = Entries(engine);
                outer[2] = NewEntry(2);
                outer.Commit();
                var inner = Entries(engine);
                // The inner instance sees the outer's committed row, giving a count of 2.
                Assert.Equal(2UL, inner.Count);
                inner[3] = NewEntry(3);
                inner.Delete(1);
                inner.Commit();
                // The outer instance read its rows before the inner commit; its own change is
                // applied on top of that commit, not over it.
                outer.Delete(2);
                outer.Commit();
                return 0;
            });
            var keys = With(engine => Entries(engine).Select(r => r.Key).ToArray());
            // Inner added 3 and removed 1, and outer then removed 2, leaving only key 3.
            Assert.Equal(new long[] { 3 }, keys);
        }

        [Fact]
        public void CommitBrokenOffBeforeTheFlipReopensToThePreviousState()
        {
            Create(1);
            var failure = Record.Exception(() => With(engine =>
            {
                var table = Entries(engine);
                table[2] = NewEntry(2);
                table[1] = NewEntry(10);
                table[-5L] = NewEntry(-5);
                int flips = 0;
                // The XTable's own selector byte at Offset is written last; break off there.
                engine.RawFile.Writing = (position, count) =>
                {
                    // The counter shows the hook fired once, and the exception ended the commit at
                    // that write.
                    if (position == table.Offset && count == 1)
                        throw new IOException("power cut " + ++flips);
                };
                table.Commit();
                return 0;
            }));
            Assert.Equal("power cut 1", failure.Message);

            With(engine =>
            {
                var table = Entries(engine);
                // None of the three uncommitted changes survive: row 2, the overwrite of row 1
                // with "t10", and row -5. The file still accepts a later commit.
                Assert.Equal(1UL, table.Count);
                Assert.Equal("t1", table.Single().Record.Title);
                table[2] = NewEntry(2);
                table.Commit();
                return 0;
            });
            Assert.Equal(new long[] { 1, 2 }, With(engine => Entries(engine).Select(r => r.Key).ToArray()));
        }

        [Fact]
        public void SnapshotKeepsCountAndJournalReplayLeavesACommittedFileAsItIs()
        {
            Create(1, 2, 3);
            With(engine =>
            {
                var table = Entries(engine);
                var copy = table.Snapshot();
                Assert.Equal(3UL, copy.Count);
                copy.Commit();
                // A fresh XTable opened at the committed copy's Offset reads the same count of 3.
                Assert.Equal(3UL, new XTable<long, Entry>(engine.RawFile, copy.Offset).Count);

                // Nothing is modified, so the journal holds only the selector; writing it back
                // changes no byte.
                var before = engine.RawFile.Read(0, (int)engine.RawFile.Length);
                foreach (var item in ((ITransaction)table).Journal())
                    engine.RawFile.Write(item.Position, item.Data, 0, item.Data.Length);
                Assert.Equal(before, engine.RawFile.Read(0, (int)engine.RawFile.Length));
                return 0;
            });
        }

        [Fact]
        public void BlobsReservedInTurnDoNotOverlap()
        {
            With(engine =>
            {
                var file = engine.RawFile;
                // Each BlobStream reserves its four bytes at the end of the file when constructed.
                // The second is built after the first, so its Offset lies past the first's four
                // bytes.
                var first = new BlobStream(file, file.Length, 4);
                var second = new BlobStream(file, file.Length, 4);
                Assert.True(second.Offset >= first.Offset + 4);
                second.Write(new byte[] { 9, 9, 9, 9 }, 0, 4);
                var table = engine.Scheme.CreateXTable<long, User>(new Locator("Users"));
                table[1] = new User { Name = "x" };
                // A table commit made between the reservations and the writes must not reuse the
                // reserved space. The final read of second checks this.
                table.Commit();
                first.Write(new byte[] { 1, 2, 3, 4 }, 0, 4);
                // The blob holds exactly four bytes, so a fifth throws IOException.
                Assert.Throws<IOException>(() => first.WriteByte(5));
                second.Position = 0;
                var bytes = new byte[4];
                second.Read(bytes, 0, 4);
                Assert.Equal(new byte[] { 9, 9, 9, 9 }, bytes);
                return 0;
            });
        }

        [Fact]
        public void RangeAndGroupScansInBothDirections()
        {
            Create(-20, -1, 0, 3, 8, 40);
            With(engine =>
            {
                var table = Entries(engine);
                Func<IEnumerable<Row<long, Entry>>, long[]> keys = rows => rows.Select(r => r.Key).ToArray();
                // Both bounds are inclusive: from -5 to 8 yields -1, 0, 3, 8. Backward takes the
                // bounds in descending order.
                Assert.Equal(new long[] { -1, 0, 3, 8 }, keys(table.Forward(-5, 8)));
                Assert.Equal(new long[] { 8, 3, 0, -1 }, keys(table.Backward(8, -5)));
                // With one bound, Forward starts at 4 and runs to the end, giving 8 and 40.
                // Backward(2) runs from 2 down to -20.
                Assert.Equal(new long[] { 8, 40 }, keys(table.Forward(4)));
                Assert.Equal(new long[] { 0, -1, -20 }, keys(table.Backward(2)));
                Assert.Equal(new long[] { 40, 8, 3, 0, -1, -20 }, keys(table.Backward()));
                // A forward range whose start lies above its end yields nothing.
                Assert.Empty(table.Forward(8, 3));
                // A group holds only rows with exactly that key, so 3 gives one row and the absent
                // 4 gives none.
                Assert.Equal(new long[] { 3 }, keys(table.ForwardGroup(3)));
                Assert.Equal(new long[] { 3 }, keys(table.BackwardGroup(3)));
                Assert.Empty(table.ForwardGroup(4));
                // FindAfter and FindBefore skip the given key: after 3 comes 8, and before 0 comes
                // -1.
                Assert.Equal(8, table.FindAfter(3).Key);
                Assert.Equal(-1, table.FindBefore(0).Key);
                // The range delete is inclusive, removing -1, 0 and 3.
                table.Delete(-1, 3);
                Assert.Equal(new long[] { -20, 8, 40 }, keys(table));
                return 0;
            });
        }

        [Fact]
        public void ErrorPaths()
        {
            Create(1);
            With(engine =>
            {
                var table = Entries(engine);
                // A missing key throws KeyNotFoundException on both the typed and untyped tables.
                // A missing table opens as null rather than throwing.
                Assert.Throws<KeyNotFoundException>(() => table[2]);
                Assert.Throws<KeyNotFoundException>(() => engine.Scheme.OpenXTable(new Locator("Entries"))[2L]);
                Assert.Null(engine.Scheme.OpenXTable<long, Entry>(new Locator("Missing")));
                Assert.Null(engine.Scheme.OpenXTable(new Locator("Missing")));
                // Opening with the wrong record type throws InvalidCastException, and creating an
                // existing name throws InvalidOperationException.
                Assert.Throws<InvalidCastException>(() => engine.Scheme.OpenXTable<long, User>(new Locator("Entries")));
                Assert.Throws<InvalidOperationException>(() => engine.Scheme.CreateXTable<long, Entry>(new Locator("Entries")));
                var odd = engine.Scheme.CreateXTable<long, Unsupported>(new Locator("Odd"));
                Assert.Throws<NotSupportedException>(() => { odd[1] = new Unsupported(); });
                return 0;
            });
            var other = path + ".txt";
            File.WriteAllText(other, "not a database at all");
            // A file that is not a database throws InvalidDataException when the engine opens it.
            Assert.Throws<InvalidDataException>(() => StorageEngine.FromFile(other));
            File.Delete(other);
        }
    }
}
