/*
 * Holds a fixed, in-memory list of seed rows for HR employees, built once when the class is
 * initialized and read by whatever seeding code references it. Each row repeats a person's number,
 * names, two further integers and email, then adds an optional pair of dates. Someone with several
 * date pairs appears as several consecutive rows rather than one row holding a list. Consumers
 * must group rows by the first number, not treat each row as a separate person.
 */
using System;
using System.Collections.Generic;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR;

/// <summary>
/// Only static data lives here, so no instance exists and no setup call is needed. The list is
/// built the first time the runtime initializes the type. Because the field is readonly, the list
/// reference cannot be replaced, but its contents can still be changed. Any Add or Remove made by a
/// caller is seen by every later reader in the same process.
/// </summary>
public static class EmployeeData
{
    /// <summary>
    /// Within this data the first number is not unique. Ids 6 and 13 each appear five times and id
    /// 44 four times, and id 20 does not appear. Rows that share an id repeat the same names, email
    /// and both integers, and their start dates rise from one row to the next. For example, id 44
    /// runs 30 Mar, 5 Jun, 15 Jun, then 27 Jul. Every row with null dates has null for both and is
    /// that id's only row. Where dates are given, the second is never earlier than the first. Equal
    /// dates, such as the frequent 5 Jun to 5 Jun pair, mark a single day.
    /// </summary>
    public static readonly List<EmployeeRecord> Employees = new()
    {
        new EmployeeRecord(1, "Alan", "Brook", 2, 30, "alan.brook@company.example", null, null),
        new EmployeeRecord(2, "Ben", "Carter", 0, 30, "ben.carter@company.example", new DateTime(2026, 6, 9), new DateTime(2026, 6, 16)),
        new EmployeeRecord(3, "Carl", "Dawson", 0, 30, "carl.dawson@company.example", new DateTime(2026, 6, 17), new DateTime(2026, 6, 19)),
        new EmployeeRecord(4, "Dean", "Ellis", 0, 30, "dean.ellis@company.example", new DateTime(2026, 6, 2), new DateTime(2026, 6, 5)),
        new EmployeeRecord(5, "Eva", "Foster", 0, 30, "eva.foster@company.example", new DateTime(2026, 2, 16), new DateTime(2026, 2, 18)),
        new EmployeeRecord(5, "Eva", "Foster", 0, 30, "eva.foster@company.example", new DateTime(2026, 5, 29), new DateTime(2026, 5, 29)),
        new EmployeeRecord(6, "Frank", "Gale", 0, 30, "frank.gale@company.example", new DateTime(2026, 1, 2), new DateTime(2026, 1, 9)),
        new EmployeeRecord(6, "Frank", "Gale", 0, 30, "frank.gale@company.example", new DateTime(2026, 3, 13), new DateTime(2026, 3, 13)),
        new EmployeeRecord(6, "Frank", "Gale", 0, 30, "frank.gale@company.example", new DateTime(2026, 3, 27), new DateTime(2026, 3, 27)),
        new EmployeeRecord(6, "Frank", "Gale", 0, 30, "frank.gale@company.example", new DateTime(2026, 4, 7), new DateTime(2026, 4, 17)),
        new EmployeeRecord(6, "Frank", "Gale", 0, 30, "frank.gale@company.example", new DateTime(2026, 6, 2), new DateTime(2026, 6, 5)),
        new EmployeeRecord(7, "Glen", "Hart", 0, 30, "glen.hart@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(8, "Hugo", "Irwin", 0, 30, "hugo.irwin@company.example", null, null),
        new EmployeeRecord(9, "Ian", "Jensen", 2, 30, "ian.jensen@company.example", null, null),
        new EmployeeRecord(10, "Jack", "Kemp", 0, 30, "jack.kemp@company.example", new DateTime(2026, 5, 26), new DateTime(2026, 5, 29)),
        new EmployeeRecord(10, "Jack", "Kemp", 0, 30, "jack.kemp@company.example", new DateTime(2026, 6, 1), new DateTime(2026, 6, 5)),
        new EmployeeRecord(11, "Karl", "Lane", 0, 30, "karl.lane@company.example", new DateTime(2026, 5, 11), new DateTime(2026, 5, 15)),
        new EmployeeRecord(11, "Karl", "Lane", 0, 30, "karl.lane@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(12, "Leo", "Moss", 0, 30, "leo.moss@company.example", new DateTime(2026, 4, 29), new DateTime(2026, 4, 30)),
        new EmployeeRecord(12, "Leo", "Moss", 0, 30, "leo.moss@company.example", new DateTime(2026, 5, 29), new DateTime(2026, 5, 29)),
        new EmployeeRecord(13, "Liam", "Nash", 0, 30, "liam.nash@company.example", new DateTime(2026, 1, 2), new DateTime(2026, 1, 9)),
        new EmployeeRecord(13, "Liam", "Nash", 0, 30, "liam.nash@company.example", new DateTime(2026, 4, 2), new DateTime(2026, 4, 3)),
        new EmployeeRecord(13, "Liam", "Nash", 0, 30, "liam.nash@company.example", new DateTime(2026, 4, 8), new DateTime(2026, 4, 9)),
        new EmployeeRecord(13, "Liam", "Nash", 0, 30, "liam.nash@company.example", new DateTime(2026, 4, 13), new DateTime(2026, 4, 14)),
        new EmployeeRecord(13, "Liam", "Nash", 0, 30, "liam.nash@company.example", new DateTime(2026, 6, 3), new DateTime(2026, 6, 5)),
        new EmployeeRecord(14, "Max", "Owens", 0, 30, "max.owens@company.example", null, null),
        new EmployeeRecord(15, "Neil", "Price", 0, 30, "neil.price@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(16, "Oscar", "Quinn", 0, 30, "oscar.quinn@company.example", new DateTime(2026, 5, 7), new DateTime(2026, 5, 8)),
        new EmployeeRecord(16, "Oscar", "Quinn", 0, 30, "oscar.quinn@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(16, "Oscar", "Quinn", 0, 30, "oscar.quinn@company.example", new DateTime(2026, 6, 11), new DateTime(2026, 6, 12)),
        new EmployeeRecord(17, "Paul", "Reed", 0, 30, "paul.reed@company.example", new DateTime(2026, 3, 20), new DateTime(2026, 3, 20)),
        new EmployeeRecord(17, "Paul", "Reed", 0, 30, "paul.reed@company.example", new DateTime(2026, 5, 11), new DateTime(2026, 5, 25)),
        new EmployeeRecord(17, "Paul", "Reed", 0, 30, "paul.reed@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(18, "Rita", "Shaw", 0, 30, "rita.shaw@company.example", new DateTime(2026, 5, 25), new DateTime(2026, 5, 26)),
        new EmployeeRecord(18, "Rita", "Shaw", 0, 30, "rita.shaw@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(19, "Sam", "Tate", 0, 30, "sam.tate@company.example", new DateTime(2026, 3, 10), new DateTime(2026, 3, 13)),
        new EmployeeRecord(19, "Sam", "Tate", 0, 30, "sam.tate@company.example", new DateTime(2026, 3, 31), new DateTime(2026, 3, 31)),
        new EmployeeRecord(19, "Sam", "Tate", 0, 30, "sam.tate@company.example", new DateTime(2026, 6, 23), new DateTime(2026, 6, 26)),
        new EmployeeRecord(21, "Tim", "Usher", 3, 30, "tim.usher@company.example", null, null),
        new EmployeeRecord(22, "Victor", "Vale", 0, 30, "victor.vale@company.example", new DateTime(2026, 4, 24), new DateTime(2026, 4, 24)),
        new EmployeeRecord(22, "Victor", "Vale", 0, 30, "victor.vale@company.example", new DateTime(2026, 5, 29), new DateTime(2026, 5, 29)),
        new EmployeeRecord(22, "Victor", "Vale", 0, 30, "victor.vale@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(23, "Walt", "Webb", 0, 30, "walt.webb@company.example", new DateTime(2026, 3, 3), new DateTime(2026, 3, 3)),
        new EmployeeRecord(23, "Walt", "Webb", 0, 30, "walt.webb@company.example", new DateTime(2026, 4, 8), new DateTime(2026, 4, 8)),
        new EmployeeRecord(23, "Walt", "Webb", 0, 30, "walt.webb@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(24, "Xavier", "York", 0, 30, "xavier.york@company.example", new DateTime(2026, 4, 13), new DateTime(2026, 4, 13)),
        new EmployeeRecord(24, "Xavier", "York", 0, 30, "xavier.york@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(25, "Yuri", "Zane", 0, 30, "yuri.zane@company.example", new DateTime(2026, 5, 20), new DateTime(2026, 5, 20)),
        new EmployeeRecord(25, "Yuri", "Zane", 0, 30, "yuri.zane@company.example", new DateTime(2026, 5, 26), new DateTime(2026, 5, 29)),
        new EmployeeRecord(25, "Yuri", "Zane", 0, 30, "yuri.zane@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(26, "Zack", "Abbott", 0, 30, "zack.abbott@company.example", new DateTime(2026, 1, 5), new DateTime(2026, 1, 7)),
        new EmployeeRecord(26, "Zack", "Abbott", 0, 30, "zack.abbott@company.example", new DateTime(2026, 2, 10), new DateTime(2026, 2, 10)),
        new EmployeeRecord(26, "Zack", "Abbott", 0, 30, "zack.abbott@company.example", new DateTime(2026, 3, 19), new DateTime(2026, 3, 19)),
        new EmployeeRecord(26, "Zack", "Abbott", 0, 30, "zack.abbott@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(27, "Adrian", "Baker", 0, 30, "adrian.baker@company.example", new DateTime(2026, 4, 8), new DateTime(2026, 4, 8)),
        new EmployeeRecord(27, "Adrian", "Baker", 0, 30, "adrian.baker@company.example", new DateTime(2026, 4, 13), new DateTime(2026, 4, 13)),
        new EmployeeRecord(27, "Adrian", "Baker", 0, 30, "adrian.baker@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(28, "Boris", "Cole", 0, 30, "boris.cole@company.example", new DateTime(2026, 5, 4), new DateTime(2026, 5, 11)),
        new EmployeeRecord(28, "Boris", "Cole", 0, 30, "boris.cole@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(29, "Cyril", "Drake", 0, 30, "cyril.drake@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(30, "Dennis", "Eaton", 0, 30, "dennis.eaton@company.example", new DateTime(2026, 4, 17), new DateTime(2026, 4, 17)),
        new EmployeeRecord(30, "Dennis", "Eaton", 0, 30, "dennis.eaton@company.example", new DateTime(2026, 5, 25), new DateTime(2026, 5, 29)),
        new EmployeeRecord(30, "Dennis", "Eaton", 0, 30, "dennis.eaton@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(31, "Edgar", "Fisher", 0, 30, "edgar.fisher@company.example", null, null),
        new EmployeeRecord(32, "Felix", "Grant", 4, 30, "felix.grant@company.example", null, null),
        new EmployeeRecord(33, "Gordon", "Hale", 0, 30, "gordon.hale@company.example", new DateTime(2026, 4, 2), new DateTime(2026, 4, 2)),
        new EmployeeRecord(33, "Gordon", "Hale", 0, 30, "gordon.hale@company.example", new DateTime(2026, 4, 7), new DateTime(2026, 4, 7)),
        new EmployeeRecord(33, "Gordon", "Hale", 0, 30, "gordon.hale@company.example", new DateTime(2026, 5, 15), new DateTime(2026, 5, 22)),
        new EmployeeRecord(34, "Harry", "Ingram", 0, 30, "harry.ingram@company.example", null, null),
        new EmployeeRecord(35, "Henry", "Jones", 0, 30, "henry.jones@company.example", new DateTime(2026, 4, 24), new DateTime(2026, 4, 24)),
        new EmployeeRecord(35, "Henry", "Jones", 0, 30, "henry.jones@company.example", new DateTime(2026, 5, 28), new DateTime(2026, 5, 29)),
        new EmployeeRecord(36, "Isaac", "King", 3, 30, "isaac.king@company.example", new DateTime(2026, 6, 19), new DateTime(2026, 6, 23)),
        new EmployeeRecord(37, "Jake", "Lowe", 0, 30, "jake.lowe@company.example", new DateTime(2026, 5, 15), new DateTime(2026, 5, 15)),
        new EmployeeRecord(37, "Jake", "Lowe", 0, 30, "jake.lowe@company.example", new DateTime(2026, 6, 1), new DateTime(2026, 6, 5)),
        new EmployeeRecord(38, "Kevin", "Marsh", 1, 30, "kevin.marsh@company.example", null, null),
        new EmployeeRecord(39, "Lars", "Noble", 3, 30, "lars.noble@company.example", null, null),
        new EmployeeRecord(40, "Luke", "Oakley", 2, 30, "luke.oakley@company.example", null, null),
        new EmployeeRecord(41, "Mike", "Parker", 15, 30, "mike.parker@company.example", null, null),
        new EmployeeRecord(42, "Nick", "Quill", 2, 8, "nick.quill@company.example", null, null),
        new EmployeeRecord(43, "Owen", "Rowe", 0, 30, "owen.rowe@company.example", null, null),
        new EmployeeRecord(44, "Peter", "Stone", 10, 30, "peter.stone@company.example", new DateTime(2026, 3, 30), new DateTime(2026, 4, 3)),
        new EmployeeRecord(44, "Peter", "Stone", 10, 30, "peter.stone@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(44, "Peter", "Stone", 10, 30, "peter.stone@company.example", new DateTime(2026, 6, 15), new DateTime(2026, 6, 26)),
        new EmployeeRecord(44, "Peter", "Stone", 10, 30, "peter.stone@company.example", new DateTime(2026, 7, 27), new DateTime(2026, 8, 14)),
        new EmployeeRecord(45, "Ralph", "Turner", 0, 13, "ralph.turner@company.example", new DateTime(2026, 2, 27), new DateTime(2026, 2, 27)),
        new EmployeeRecord(45, "Ralph", "Turner", 0, 13, "ralph.turner@company.example", new DateTime(2026, 5, 11), new DateTime(2026, 5, 11)),
        new EmployeeRecord(45, "Ralph", "Turner", 0, 13, "ralph.turner@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(46, "Ross", "Upton", 0, 18, "ross.upton@company.example", new DateTime(2026, 5, 4), new DateTime(2026, 5, 5)),
        new EmployeeRecord(46, "Ross", "Upton", 0, 18, "ross.upton@company.example", new DateTime(2026, 5, 12), new DateTime(2026, 5, 12)),
        new EmployeeRecord(46, "Ross", "Upton", 0, 18, "ross.upton@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(47, "Scott", "Vance", 0, 10, "scott.vance@company.example", new DateTime(2026, 5, 21), new DateTime(2026, 5, 21)),
        new EmployeeRecord(47, "Scott", "Vance", 0, 10, "scott.vance@company.example", new DateTime(2026, 5, 27), new DateTime(2026, 5, 29)),
        new EmployeeRecord(47, "Scott", "Vance", 0, 10, "scott.vance@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(48, "Ted", "Walsh", 0, 10, "ted.walsh@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(49, "Troy", "Young", 0, 5, "troy.young@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(50, "Ulf", "Ziegler", 0, 5, "ulf.ziegler@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(51, "Vince", "Archer", 0, 5, "vince.archer@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5)),
        new EmployeeRecord(52, "Wayne", "Bishop", 0, 3, "wayne.bishop@company.example", new DateTime(2026, 5, 11), new DateTime(2026, 5, 11)),
        new EmployeeRecord(52, "Wayne", "Bishop", 0, 3, "wayne.bishop@company.example", new DateTime(2026, 6, 5), new DateTime(2026, 6, 5))
    };
}
