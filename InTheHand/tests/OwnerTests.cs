/*
 * Checks that the owner record survives a round trip through the registry file, which the base
 * class restores before each test. A fresh Owner reads the stored record. Edits and Clear stay
 * local until Save, after which a new Owner sees them. The tests also cover the length limit of
 * each field and a stored note that is shorter than the new one.
 */
using System;
using System.IO;
using System.Text.RegularExpressions;
using Xunit;

namespace InTheHand.Tests
{
    public class OwnerTests : DeviceTest
    {
        [Fact]
        public void Reads_the_owner_record_of_the_device()
        {
            Owner owner = new Owner();
            Assert.Equal("Juan Perez", owner.Name);
            Assert.Equal("PC Counselor", owner.Company);
            Assert.Equal("Calle Mayor 1, Madrid", owner.Address);
            Assert.Equal("+34 91 555 0100", owner.Telephone);
            Assert.Equal("juan@example.com", owner.Email);
            Assert.Equal("Seed owner of the device stand-in", owner.Notes);
        }

        [Fact]
        public void Save_writes_the_record_back_for_a_new_owner_to_read()
        {
            Owner owner = new Owner();
            owner.Name = "Ana";
            owner.Email = "ana@example.com";
            // The edit is not saved yet, so another instance still reads the stored name.
            Assert.Equal("Juan Perez", new Owner().Name);
            owner.Save();

            Owner again = new Owner();
            Assert.Equal("Ana", again.Name);
            Assert.Equal("ana@example.com", again.Email);
            // Fields left unchanged keep their stored values through Save.
            Assert.Equal("PC Counselor", again.Company);
        }

        [Fact]
        public void Clear_empties_every_field_once_saved()
        {
            Owner owner = new Owner();
            owner.Clear();
            // Clear alone writes nothing.
            Assert.Equal("Juan Perez", new Owner().Name);
            owner.Save();

            Owner again = new Owner();
            Assert.Equal("", again.Name);
            Assert.Equal("", again.Company);
            Assert.Equal("", again.Notes);
        }

        [Fact]
        public void Fields_are_cut_at_their_lengths_and_keep_their_neighbours()
        {
            Owner owner = new Owner();
            // Every value is longer than its limit. Name and Company are cut to 35 characters,
            // Address to 185, Telephone to 24, Email to 100 and Notes to 256. Each field reads
            // back whole and exact, so no field overflowed into the next.
            owner.Name = new string('n', 40);
            owner.Company = new string('c', 40);
            owner.Address = new string('a', 200);
            owner.Telephone = new string('t', 30);
            owner.Email = new string('e', 120);
            owner.Notes = new string('x', 300);
            owner.Save();

            Owner again = new Owner();
            Assert.Equal(new string('n', 35), again.Name);
            Assert.Equal(new string('c', 35), again.Company);
            Assert.Equal(new string('a', 185), again.Address);
            Assert.Equal(new string('t', 24), again.Telephone);
            Assert.Equal(new string('e', 100), again.Email);
            Assert.Equal(new string('x', 256), again.Notes);
        }

        [Fact]
        public void A_note_stored_short_is_saved_in_full_when_it_grows()
        {
            // This replaces the stored Notes with six bytes: "Hi" in UTF-16 plus a terminator. The
            // 25-character note saved later must come back in full and must not be cut to the old
            // size.
            File.WriteAllText(registry, Regex.Replace(File.ReadAllText(registry), "\"Notes\"=hex:[0-9a-f,]*", "\"Notes\"=hex:48,00,69,00,00,00"));
            Owner owner = new Owner();
            Assert.Equal("Hi", owner.Notes);
            owner.Notes = "A longer note than before";
            owner.Save();

            Assert.Equal("A longer note than before", new Owner().Notes);
        }
    }
}
