/*
 * Returns strings through 382 static, parameterless accessors, one for each slot from 1605 to 1986
 * in declaration order. Each accessor reads slot n of yj and returns it when it is not null. Only
 * on null does it call yk with the same n and two more integers, and it returns whatever yk gives.
 * The second integer of every call equals the previous call's second integer plus its third. The
 * calls therefore cover the integers from 41875 up to 49190 back to back, with no gap or overlap.
 * The accessors keep no state of their own; everything they read comes from yj and yk.
 */
using System.Runtime.InteropServices;

namespace b
{
    [StructLayout(LayoutKind.Auto, CharSet = CharSet.Auto)]
    internal partial class wn
    {
        /// <summary>
        /// Slot 1605 starts the chain at 41875 with a third argument of 7, so the next accessor
        /// starts at 41875 + 7 = 41882. The ?? operator evaluates its right side only when the left
        /// is null. So yk is skipped whenever yj[1605] already holds a string, including an empty
        /// one.
        /// </summary>
        public static string 슶쌉() => yj[1605] ?? yk(1605, 41875, 7);

        /// <summary>
        /// The second argument 41882 is exactly where the call above ends, and 41882 + 9 = 41891 is
        /// where the next one starts. Changing any third argument means shifting every later second
        /// argument by the same amount, or the run stops being contiguous.
        /// </summary>
        public static string 슶싍() => yj[1606] ?? yk(1606, 41882, 9);

        public static string 슶싸() => yj[1607] ?? yk(1607, 41891, 8);

        public static string 슶쌝() => yj[1608] ?? yk(1608, 41899, 7);

        public static string 슶쌇() => yj[1609] ?? yk(1609, 41906, 11);

        public static string 슶슿() => yj[1610] ?? yk(1610, 41917, 12);

        public static string 슶쌎() => yj[1611] ?? yk(1611, 41929, 12);

        public static string 슶싷() => yj[1612] ?? yk(1612, 41941, 16);

        public static string 슶승() => yj[1613] ?? yk(1613, 41957, 16);

        public static string 슶쌂() => yj[1614] ?? yk(1614, 41973, 9);

        public static string 슶싞() => yj[1615] ?? yk(1615, 41982, 9);

        public static string 슶싵() => yj[1616] ?? yk(1616, 41991, 9);

        public static string 슶싲() => yj[1617] ?? yk(1617, 42000, 9);

        public static string 슶싄() => yj[1618] ?? yk(1618, 42009, 11);

        public static string 슶쌏() => yj[1619] ?? yk(1619, 42020, 13);

        public static string 슶싥() => yj[1620] ?? yk(1620, 42033, 13);

        /// <summary>
        /// A third argument of 26 moves the chain from 42046 to 42072. The width varies freely from
        /// one accessor to the next; only the sum of start and width fixes the following start.
        /// </summary>
        public static string 슶쌐() => yj[1621] ?? yk(1621, 42046, 26);

        public static string 슶슾() => yj[1622] ?? yk(1622, 42072, 19);

        /// <summary>
        /// Slot 1623 spans 39 integers, 42091 to 42129 inclusive, so the following accessor opens
        /// at 42130.
        /// </summary>
        public static string 슶쌣() => yj[1623] ?? yk(1623, 42091, 39);

        public static string 슶싔() => yj[1624] ?? yk(1624, 42130, 13);

        public static string 슶슼() => yj[1625] ?? yk(1625, 42143, 10);

        public static string 슶슷() => yj[1626] ?? yk(1626, 42153, 23);

        public static string 슶쌊() => yj[1627] ?? yk(1627, 42176, 18);

        public static string 슶쌌() => yj[1628] ?? yk(1628, 42194, 22);

        public static string 슶쌍() => yj[1629] ?? yk(1629, 42216, 26);

        public static string 슶싼() => yj[1630] ?? yk(1630, 42242, 14);

        public static string 슶스() => yj[1631] ?? yk(1631, 42256, 13);

        public static string 슶슸() => yj[1632] ?? yk(1632, 42269, 21);

        public static string 슶쌟() => yj[1633] ?? yk(1633, 42290, 15);

        public static string 슶싌() => yj[1634] ?? yk(1634, 42305, 17);

        public static string 슶싫() => yj[1635] ?? yk(1635, 42322, 15);

        public static string 슶십() => yj[1636] ?? yk(1636, 42337, 7);

        public static string 슶싹() => yj[1637] ?? yk(1637, 42344, 8);

        public static string 슶쌑() => yj[1638] ?? yk(1638, 42352, 21);

        public static string 슶슰() => yj[1639] ?? yk(1639, 42373, 11);

        /// <summary>
        /// A third argument of 1 is the narrowest width in the file. This call covers the single
        /// integer 42384, and slot 1641 below starts at 42385.
        /// </summary>
        public static string 슶싑() => yj[1640] ?? yk(1640, 42384, 1);

        /// <summary>
        /// Slots 1641 and 1642 are among the wider entries in the first block: 42385 + 64 = 42449,
        /// then 42449 + 70 = 42519.
        /// </summary>
        public static string 슶싓() => yj[1641] ?? yk(1641, 42385, 64);

        public static string 슶싒() => yj[1642] ?? yk(1642, 42449, 70);

        public static string 슶싢() => yj[1643] ?? yk(1643, 42519, 7);

        public static string 슶쌖() => yj[1644] ?? yk(1644, 42526, 2);

        public static string 슶쌓() => yj[1645] ?? yk(1645, 42528, 4);

        public static string 슶습() => yj[1646] ?? yk(1646, 42532, 42);

        public static string 슶싾() => yj[1647] ?? yk(1647, 42574, 19);

        public static string 슶슲() => yj[1648] ?? yk(1648, 42593, 17);

        public static string 슶쌙() => yj[1649] ?? yk(1649, 42610, 22);

        public static string 슶싚() => yj[1650] ?? yk(1650, 42632, 5);

        /// <summary>
        /// Slots 1651 to 1657 form a cluster of wider calls with widths 47, 57, 22, 69, 37, 44 and
        /// 62. Together they move the chain by 338, from 42637 to 42975.
        /// </summary>
        public static string 슶쌠() => yj[1651] ?? yk(1651, 42637, 47);

        public static string 슶싖() => yj[1652] ?? yk(1652, 42684, 57);

        public static string 슶쌅() => yj[1653] ?? yk(1653, 42741, 22);

        public static string 슶싀() => yj[1654] ?? yk(1654, 42763, 69);

        public static string 슶싛() => yj[1655] ?? yk(1655, 42832, 37);

        public static string 슶쌀() => yj[1656] ?? yk(1656, 42869, 44);

        public static string 슶슽() => yj[1657] ?? yk(1657, 42913, 62);

        public static string 슶쌘() => yj[1658] ?? yk(1658, 42975, 7);

        public static string 슶슩() => yj[1659] ?? yk(1659, 42982, 12);

        public static string 슶쌔() => yj[1660] ?? yk(1660, 42994, 6);

        public static string 슶슧() => yj[1661] ?? yk(1661, 43000, 11);

        public static string 슶싐() => yj[1662] ?? yk(1662, 43011, 11);

        public static string 슶쌈() => yj[1663] ?? yk(1663, 43022, 14);

        /// <summary>
        /// The names switch to a new leading character here. The slot numbering still carries on
        /// unbroken from 1663 to 1664, and the chain continues from 43022 + 14 = 43036, so the
        /// change in naming has no effect on the arguments.
        /// </summary>
        public static string 슴슥() => yj[1664] ?? yk(1664, 43036, 9);

        public static string 슴싟() => yj[1665] ?? yk(1665, 43045, 24);

        public static string 슴신() => yj[1666] ?? yk(1666, 43069, 16);

        public static string 슴쌋() => yj[1667] ?? yk(1667, 43085, 12);

        public static string 슴쌢() => yj[1668] ?? yk(1668, 43097, 17);

        public static string 슴싧() => yj[1669] ?? yk(1669, 43114, 12);

        public static string 슴슻() => yj[1670] ?? yk(1670, 43126, 21);

        public static string 슴싉() => yj[1671] ?? yk(1671, 43147, 15);

        public static string 슴싡() => yj[1672] ?? yk(1672, 43162, 18);

        public static string 슴싁() => yj[1673] ?? yk(1673, 43180, 19);

        public static string 슴싎() => yj[1674] ?? yk(1674, 43199, 18);

        public static string 슴싰() => yj[1675] ?? yk(1675, 43217, 25);

        public static string 슴슶() => yj[1676] ?? yk(1676, 43242, 20);

        public static string 슴슴() => yj[1677] ?? yk(1677, 43262, 17);

        public static string 슴쌜() => yj[1678] ?? yk(1678, 43279, 18);

        public static string 슴싿() => yj[1679] ?? yk(1679, 43297, 10);

        /// <summary>
        /// Slot 1680 narrows to 5, so 43307 + 5 = 43312 is the start of slot 1681.
        /// </summary>
        public static string 슴쌚() => yj[1680] ?? yk(1680, 43307, 5);

        /// <summary>
        /// Slots 1681 to 1697 all use widths from 2 to 6, for example 43312 + 2 = 43314 here. Even
        /// short widths must be exact, since each one shifts every later start.
        /// </summary>
        public static string 슴슭() => yj[1681] ?? yk(1681, 43312, 2);

        public static string 슴슱() => yj[1682] ?? yk(1682, 43314, 2);

        public static string 슴시() => yj[1683] ?? yk(1683, 43316, 5);

        public static string 슴슪() => yj[1684] ?? yk(1684, 43321, 2);

        public static string 슴쌄() => yj[1685] ?? yk(1685, 43323, 2);

        public static string 슴싴() => yj[1686] ?? yk(1686, 43325, 4);

        public static string 슴싦() => yj[1687] ?? yk(1687, 43329, 6);

        public static string 슴싃() => yj[1688] ?? yk(1688, 43335, 6);

        public static string 슴싯() => yj[1689] ?? yk(1689, 43341, 6);

        public static string 슴싗() => yj[1690] ?? yk(1690, 43347, 6);

        public static string 슴싮() => yj[1691] ?? yk(1691, 43353, 3);

        public static string 슴쌛() => yj[1692] ?? yk(1692, 43356, 6);

        public static string 슴싂() => yj[1693] ?? yk(1693, 43362, 6);

        public static string 슴쌒() => yj[1694] ?? yk(1694, 43368, 4);

        public static string 슴식() => yj[1695] ?? yk(1695, 43372, 2);

        public static string 슴싣() => yj[1696] ?? yk(1696, 43374, 3);

        public static string 슴싈() => yj[1697] ?? yk(1697, 43377, 2);

        /// <summary>
        /// After the run of short entries the widths rise again: 43379 + 14 = 43393 for slot 1698.
        /// </summary>
        public static string 슴실() => yj[1698] ?? yk(1698, 43379, 14);

        public static string 슴싩() => yj[1699] ?? yk(1699, 43393, 18);

        public static string 슴싘() => yj[1700] ?? yk(1700, 43411, 9);

        public static string 슴슺() => yj[1701] ?? yk(1701, 43420, 12);

        public static string 슴쌁() => yj[1702] ?? yk(1702, 43432, 8);

        public static string 슴싊() => yj[1703] ?? yk(1703, 43440, 16);

        public static string 슴심() => yj[1704] ?? yk(1704, 43456, 15);

        public static string 슴싽() => yj[1705] ?? yk(1705, 43471, 13);

        public static string 슴슮() => yj[1706] ?? yk(1706, 43484, 17);

        public static string 슴쌕() => yj[1707] ?? yk(1707, 43501, 15);

        public static string 슴슨() => yj[1708] ?? yk(1708, 43516, 18);

        public static string 슴쌃() => yj[1709] ?? yk(1709, 43534, 18);

        public static string 슴쌆() => yj[1710] ?? yk(1710, 43552, 19);

        public static string 슴싏() => yj[1711] ?? yk(1711, 43571, 10);

        public static string 슴싙() => yj[1712] ?? yk(1712, 43581, 10);

        public static string 슴쌞() => yj[1713] ?? yk(1713, 43591, 9);

        public static string 슴싆() => yj[1714] ?? yk(1714, 43600, 21);

        public static string 슴싪() => yj[1715] ?? yk(1715, 43621, 18);

        public static string 슴쌗() => yj[1716] ?? yk(1716, 43639, 19);

        public static string 슴싇() => yj[1717] ?? yk(1717, 43658, 20);

        public static string 슴슳() => yj[1718] ?? yk(1718, 43678, 22);

        public static string 슴싕() => yj[1719] ?? yk(1719, 43700, 16);

        public static string 슴싅() => yj[1720] ?? yk(1720, 43716, 10);

        public static string 슴슬() => yj[1721] ?? yk(1721, 43726, 17);

        public static string 슴싱() => yj[1722] ?? yk(1722, 43743, 11);

        public static string 슴싳() => yj[1723] ?? yk(1723, 43754, 15);

        public static string 슴슦() => yj[1724] ?? yk(1724, 43769, 14);

        public static string 슴싺() => yj[1725] ?? yk(1725, 43783, 15);

        public static string 슴싋() => yj[1726] ?? yk(1726, 43798, 16);

        public static string 슴싨() => yj[1727] ?? yk(1727, 43814, 20);

        public static string 슴싻() => yj[1728] ?? yk(1728, 43834, 18);

        public static string 슴쌡() => yj[1729] ?? yk(1729, 43852, 21);

        public static string 슴싶() => yj[1730] ?? yk(1730, 43873, 22);

        public static string 슴슫() => yj[1731] ?? yk(1731, 43895, 15);

        public static string 슴슯() => yj[1732] ?? yk(1732, 43910, 13);

        public static string 슴쌉() => yj[1733] ?? yk(1733, 43923, 14);

        public static string 슴싍() => yj[1734] ?? yk(1734, 43937, 19);

        public static string 슴싸() => yj[1735] ?? yk(1735, 43956, 12);

        public static string 슴쌝() => yj[1736] ?? yk(1736, 43968, 7);

        public static string 슴쌇() => yj[1737] ?? yk(1737, 43975, 13);

        public static string 슴슿() => yj[1738] ?? yk(1738, 43988, 11);

        public static string 슴쌎() => yj[1739] ?? yk(1739, 43999, 10);

        public static string 슴싷() => yj[1740] ?? yk(1740, 44009, 11);

        public static string 슴승() => yj[1741] ?? yk(1741, 44020, 12);

        public static string 슴쌂() => yj[1742] ?? yk(1742, 44032, 17);

        public static string 슴싞() => yj[1743] ?? yk(1743, 44049, 15);

        public static string 슴싵() => yj[1744] ?? yk(1744, 44064, 17);

        public static string 슴싲() => yj[1745] ?? yk(1745, 44081, 20);

        public static string 슴싄() => yj[1746] ?? yk(1746, 44101, 23);

        public static string 슴쌏() => yj[1747] ?? yk(1747, 44124, 9);

        public static string 슴싥() => yj[1748] ?? yk(1748, 44133, 10);

        public static string 슴쌐() => yj[1749] ?? yk(1749, 44143, 15);

        /// <summary>
        /// Width 3 for slot 1750 gives 44158 + 3 = 44161 as the next start.
        /// </summary>
        public static string 슴슾() => yj[1750] ?? yk(1750, 44158, 3);

        public static string 슴쌣() => yj[1751] ?? yk(1751, 44161, 10);

        public static string 슴싔() => yj[1752] ?? yk(1752, 44171, 9);

        public static string 슴슼() => yj[1753] ?? yk(1753, 44180, 10);

        public static string 슴슷() => yj[1754] ?? yk(1754, 44190, 10);

        public static string 슴쌊() => yj[1755] ?? yk(1755, 44200, 9);

        public static string 슴쌌() => yj[1756] ?? yk(1756, 44209, 17);

        public static string 슴쌍() => yj[1757] ?? yk(1757, 44226, 12);

        public static string 슴싼() => yj[1758] ?? yk(1758, 44238, 12);

        public static string 슴스() => yj[1759] ?? yk(1759, 44250, 10);

        public static string 슴슸() => yj[1760] ?? yk(1760, 44260, 18);

        public static string 슴쌟() => yj[1761] ?? yk(1761, 44278, 18);

        public static string 슴싌() => yj[1762] ?? yk(1762, 44296, 14);

        public static string 슴싫() => yj[1763] ?? yk(1763, 44310, 22);

        public static string 슴십() => yj[1764] ?? yk(1764, 44332, 12);

        /// <summary>
        /// Slot 1765 is one wide, at 44344. Slot 1766 below it has the second widest span in the
        /// file, 294, running from 44345 to 44638.
        /// </summary>
        public static string 슴싹() => yj[1765] ?? yk(1765, 44344, 1);

        /// <summary>
        /// 44345 + 294 = 44639, which is the second argument of slot 1767.
        /// </summary>
        public static string 슴쌑() => yj[1766] ?? yk(1766, 44345, 294);

        public static string 슴슰() => yj[1767] ?? yk(1767, 44639, 12);

        public static string 슴싑() => yj[1768] ?? yk(1768, 44651, 13);

        public static string 슴싓() => yj[1769] ?? yk(1769, 44664, 16);

        public static string 슴싒() => yj[1770] ?? yk(1770, 44680, 8);

        public static string 슴싢() => yj[1771] ?? yk(1771, 44688, 15);

        public static string 슴쌖() => yj[1772] ?? yk(1772, 44703, 12);

        public static string 슴쌓() => yj[1773] ?? yk(1773, 44715, 5);

        public static string 슴습() => yj[1774] ?? yk(1774, 44720, 8);

        public static string 슴싾() => yj[1775] ?? yk(1775, 44728, 7);

        public static string 슴슲() => yj[1776] ?? yk(1776, 44735, 10);

        public static string 슴쌙() => yj[1777] ?? yk(1777, 44745, 13);

        public static string 슴싚() => yj[1778] ?? yk(1778, 44758, 8);

        public static string 슴쌠() => yj[1779] ?? yk(1779, 44766, 10);

        public static string 슴싖() => yj[1780] ?? yk(1780, 44776, 7);

        public static string 슴쌅() => yj[1781] ?? yk(1781, 44783, 11);

        public static string 슴싀() => yj[1782] ?? yk(1782, 44794, 8);

        public static string 슴싛() => yj[1783] ?? yk(1783, 44802, 6);

        public static string 슴쌀() => yj[1784] ?? yk(1784, 44808, 6);

        public static string 슴슽() => yj[1785] ?? yk(1785, 44814, 13);

        public static string 슴쌘() => yj[1786] ?? yk(1786, 44827, 13);

        public static string 슴슩() => yj[1787] ?? yk(1787, 44840, 13);

        public static string 슴쌔() => yj[1788] ?? yk(1788, 44853, 13);

        public static string 슴슧() => yj[1789] ?? yk(1789, 44866, 7);

        /// <summary>
        /// Slot 1790 covers the single integer 44873. Width 1 recurs across the file, at slots
        /// 1640, 1765, 1790, 1792, 1873, 1919 and 1920.
        /// </summary>
        public static string 슴싐() => yj[1790] ?? yk(1790, 44873, 1);

        public static string 슴쌈() => yj[1791] ?? yk(1791, 44874, 8);

        /// <summary>
        /// The leading name character changes again with no break in the numbers. Slot 1792 follows
        /// 1791, and its start 44882 equals 44874 + 8 from the accessor above. Slots 1664 through
        /// 1791 are 128 accessors, and this block, 1792 through 1919, is 128 as well.
        /// </summary>
        public static string 쌜슥() => yj[1792] ?? yk(1792, 44882, 1);

        public static string 쌜싟() => yj[1793] ?? yk(1793, 44883, 11);

        public static string 쌜신() => yj[1794] ?? yk(1794, 44894, 6);

        public static string 쌜쌋() => yj[1795] ?? yk(1795, 44900, 7);

        public static string 쌜쌢() => yj[1796] ?? yk(1796, 44907, 6);

        public static string 쌜싧() => yj[1797] ?? yk(1797, 44913, 5);

        public static string 쌜슻() => yj[1798] ?? yk(1798, 44918, 7);

        public static string 쌜싉() => yj[1799] ?? yk(1799, 44925, 8);

        public static string 쌜싡() => yj[1800] ?? yk(1800, 44933, 13);

        public static string 쌜싁() => yj[1801] ?? yk(1801, 44946, 7);

        public static string 쌜싎() => yj[1802] ?? yk(1802, 44953, 6);

        public static string 쌜싰() => yj[1803] ?? yk(1803, 44959, 7);

        public static string 쌜슶() => yj[1804] ?? yk(1804, 44966, 8);

        public static string 쌜슴() => yj[1805] ?? yk(1805, 44974, 5);

        public static string 쌜쌜() => yj[1806] ?? yk(1806, 44979, 5);

        public static string 쌜싿() => yj[1807] ?? yk(1807, 44984, 7);

        public static string 쌜쌚() => yj[1808] ?? yk(1808, 44991, 6);

        public static string 쌜슭() => yj[1809] ?? yk(1809, 44997, 7);

        public static string 쌜슱() => yj[1810] ?? yk(1810, 45004, 11);

        public static string 쌜시() => yj[1811] ?? yk(1811, 45015, 9);

        public static string 쌜슪() => yj[1812] ?? yk(1812, 45024, 11);

        public static string 쌜쌄() => yj[1813] ?? yk(1813, 45035, 9);

        public static string 쌜싴() => yj[1814] ?? yk(1814, 45044, 9);

        public static string 쌜싦() => yj[1815] ?? yk(1815, 45053, 16);

        public static string 쌜싃() => yj[1816] ?? yk(1816, 45069, 15);

        public static string 쌜싯() => yj[1817] ?? yk(1817, 45084, 10);

        /// <summary>
        /// Slots 1818 and 1819 widen to 43 and 57: 45094 + 43 = 45137, then 45137 + 57 = 45194.
        /// </summary>
        public static string 쌜싗() => yj[1818] ?? yk(1818, 45094, 43);

        public static string 쌜싮() => yj[1819] ?? yk(1819, 45137, 57);

        public static string 쌜쌛() => yj[1820] ?? yk(1820, 45194, 7);

        public static string 쌜싂() => yj[1821] ?? yk(1821, 45201, 7);

        /// <summary>
        /// Width 118 takes slot 1822 from 45208 to 45325 inclusive, so slot 1823 begins at 45326.
        /// </summary>
        public static string 쌜쌒() => yj[1822] ?? yk(1822, 45208, 118);

        public static string 쌜식() => yj[1823] ?? yk(1823, 45326, 7);

        public static string 쌜싣() => yj[1824] ?? yk(1824, 45333, 13);

        public static string 쌜싈() => yj[1825] ?? yk(1825, 45346, 8);

        public static string 쌜실() => yj[1826] ?? yk(1826, 45354, 3);

        public static string 쌜싩() => yj[1827] ?? yk(1827, 45357, 4);

        public static string 쌜싘() => yj[1828] ?? yk(1828, 45361, 7);

        public static string 쌜슺() => yj[1829] ?? yk(1829, 45368, 9);

        public static string 쌜쌁() => yj[1830] ?? yk(1830, 45377, 9);

        public static string 쌜싊() => yj[1831] ?? yk(1831, 45386, 6);

        public static string 쌜심() => yj[1832] ?? yk(1832, 45392, 10);

        public static string 쌜싽() => yj[1833] ?? yk(1833, 45402, 16);

        public static string 쌜슮() => yj[1834] ?? yk(1834, 45418, 12);

        /// <summary>
        /// Slot 1835 has width 3 at 45430. The next start, 45433, shows that no integer is skipped.
        /// </summary>
        public static string 쌜쌕() => yj[1835] ?? yk(1835, 45430, 3);

        public static string 쌜슨() => yj[1836] ?? yk(1836, 45433, 9);

        public static string 쌜쌃() => yj[1837] ?? yk(1837, 45442, 2);

        public static string 쌜쌆() => yj[1838] ?? yk(1838, 45444, 10);

        public static string 쌜싏() => yj[1839] ?? yk(1839, 45454, 11);

        public static string 쌜싙() => yj[1840] ?? yk(1840, 45465, 11);

        public static string 쌜쌞() => yj[1841] ?? yk(1841, 45476, 6);

        public static string 쌜싆() => yj[1842] ?? yk(1842, 45482, 9);

        public static string 쌜싪() => yj[1843] ?? yk(1843, 45491, 15);

        public static string 쌜쌗() => yj[1844] ?? yk(1844, 45506, 9);

        public static string 쌜싇() => yj[1845] ?? yk(1845, 45515, 14);

        public static string 쌜슳() => yj[1846] ?? yk(1846, 45529, 9);

        public static string 쌜싕() => yj[1847] ?? yk(1847, 45538, 14);

        public static string 쌜싅() => yj[1848] ?? yk(1848, 45552, 18);

        public static string 쌜슬() => yj[1849] ?? yk(1849, 45570, 8);

        public static string 쌜싱() => yj[1850] ?? yk(1850, 45578, 9);

        public static string 쌜싳() => yj[1851] ?? yk(1851, 45587, 13);

        public static string 쌜슦() => yj[1852] ?? yk(1852, 45600, 11);

        public static string 쌜싺() => yj[1853] ?? yk(1853, 45611, 10);

        public static string 쌜싋() => yj[1854] ?? yk(1854, 45621, 11);

        public static string 쌜싨() => yj[1855] ?? yk(1855, 45632, 12);

        public static string 쌜싻() => yj[1856] ?? yk(1856, 45644, 22);

        public static string 쌜쌡() => yj[1857] ?? yk(1857, 45666, 11);

        public static string 쌜싶() => yj[1858] ?? yk(1858, 45677, 12);

        public static string 쌜슫() => yj[1859] ?? yk(1859, 45689, 14);

        public static string 쌜슯() => yj[1860] ?? yk(1860, 45703, 15);

        public static string 쌜쌉() => yj[1861] ?? yk(1861, 45718, 5);

        public static string 쌜싍() => yj[1862] ?? yk(1862, 45723, 5);

        public static string 쌜싸() => yj[1863] ?? yk(1863, 45728, 10);

        /// <summary>
        /// Width 51 for slot 1864 runs from 45738 up to 45789, where slot 1865 starts with width 2.
        /// </summary>
        public static string 쌜쌝() => yj[1864] ?? yk(1864, 45738, 51);

        public static string 쌜쌇() => yj[1865] ?? yk(1865, 45789, 2);

        public static string 쌜슿() => yj[1866] ?? yk(1866, 45791, 20);

        public static string 쌜쌎() => yj[1867] ?? yk(1867, 45811, 8);

        public static string 쌜싷() => yj[1868] ?? yk(1868, 45819, 20);

        public static string 쌜승() => yj[1869] ?? yk(1869, 45839, 7);

        public static string 쌜쌂() => yj[1870] ?? yk(1870, 45846, 3);

        public static string 쌜싞() => yj[1871] ?? yk(1871, 45849, 5);

        public static string 쌜싵() => yj[1872] ?? yk(1872, 45854, 10);

        /// <summary>
        /// Slot 1873 is another width-one call, at 45864.
        /// </summary>
        public static string 쌜싲() => yj[1873] ?? yk(1873, 45864, 1);

        public static string 쌜싄() => yj[1874] ?? yk(1874, 45865, 10);

        public static string 쌜쌏() => yj[1875] ?? yk(1875, 45875, 13);

        public static string 쌜싥() => yj[1876] ?? yk(1876, 45888, 17);

        public static string 쌜쌐() => yj[1877] ?? yk(1877, 45905, 12);

        /// <summary>
        /// Slots 1878 to 1883 alternate wide and narrow: 53, then 5, then 45, 43, 46 and 39. The
        /// run ends at 46109 + 39 = 46148, the start of slot 1884.
        /// </summary>
        public static string 쌜슾() => yj[1878] ?? yk(1878, 45917, 53);

        public static string 쌜쌣() => yj[1879] ?? yk(1879, 45970, 5);

        public static string 쌜싔() => yj[1880] ?? yk(1880, 45975, 45);

        public static string 쌜슼() => yj[1881] ?? yk(1881, 46020, 43);

        public static string 쌜슷() => yj[1882] ?? yk(1882, 46063, 46);

        public static string 쌜쌊() => yj[1883] ?? yk(1883, 46109, 39);

        public static string 쌜쌌() => yj[1884] ?? yk(1884, 46148, 18);

        public static string 쌜쌍() => yj[1885] ?? yk(1885, 46166, 7);

        public static string 쌜싼() => yj[1886] ?? yk(1886, 46173, 20);

        public static string 쌜스() => yj[1887] ?? yk(1887, 46193, 10);

        public static string 쌜슸() => yj[1888] ?? yk(1888, 46203, 20);

        /// <summary>
        /// Slots 1889 to 1891 span 54, 31 and 27: 46223 + 54 = 46277, then 46308, then 46335.
        /// </summary>
        public static string 쌜쌟() => yj[1889] ?? yk(1889, 46223, 54);

        public static string 쌜싌() => yj[1890] ?? yk(1890, 46277, 31);

        public static string 쌜싫() => yj[1891] ?? yk(1891, 46308, 27);

        public static string 쌜십() => yj[1892] ?? yk(1892, 46335, 7);

        public static string 쌜싹() => yj[1893] ?? yk(1893, 46342, 11);

        public static string 쌜쌑() => yj[1894] ?? yk(1894, 46353, 12);

        public static string 쌜슰() => yj[1895] ?? yk(1895, 46365, 17);

        public static string 쌜싑() => yj[1896] ?? yk(1896, 46382, 19);

        public static string 쌜싓() => yj[1897] ?? yk(1897, 46401, 14);

        public static string 쌜싒() => yj[1898] ?? yk(1898, 46415, 6);

        public static string 쌜싢() => yj[1899] ?? yk(1899, 46421, 16);

        public static string 쌜쌖() => yj[1900] ?? yk(1900, 46437, 13);

        public static string 쌜쌓() => yj[1901] ?? yk(1901, 46450, 12);

        public static string 쌜습() => yj[1902] ?? yk(1902, 46462, 17);

        public static string 쌜싾() => yj[1903] ?? yk(1903, 46479, 19);

        public static string 쌜슲() => yj[1904] ?? yk(1904, 46498, 8);

        public static string 쌜쌙() => yj[1905] ?? yk(1905, 46506, 3);

        public static string 쌜싚() => yj[1906] ?? yk(1906, 46509, 3);

        public static string 쌜쌠() => yj[1907] ?? yk(1907, 46512, 17);

        public static string 쌜싖() => yj[1908] ?? yk(1908, 46529, 13);

        public static string 쌜쌅() => yj[1909] ?? yk(1909, 46542, 7);

        public static string 쌜싀() => yj[1910] ?? yk(1910, 46549, 11);

        public static string 쌜싛() => yj[1911] ?? yk(1911, 46560, 10);

        /// <summary>
        /// Slots 1912 to 1914 carry 176, 175 and 148: 46570 + 176 = 46746, + 175 = 46921, + 148 =
        /// 47069.
        /// </summary>
        public static string 쌜쌀() => yj[1912] ?? yk(1912, 46570, 176);

        public static string 쌜슽() => yj[1913] ?? yk(1913, 46746, 175);

        public static string 쌜쌘() => yj[1914] ?? yk(1914, 46921, 148);

        public static string 쌜슩() => yj[1915] ?? yk(1915, 47069, 54);

        public static string 쌜쌔() => yj[1916] ?? yk(1916, 47123, 22);

        public static string 쌜슧() => yj[1917] ?? yk(1917, 47145, 16);

        /// <summary>
        /// Width 116 from 47161 ends at 47276, which leaves slot 1919 its single integer 47277.
        /// </summary>
        public static string 쌜싐() => yj[1918] ?? yk(1918, 47161, 116);

        public static string 쌜쌈() => yj[1919] ?? yk(1919, 47277, 1);

        /// <summary>
        /// The leading name character changes once more at slot 1920, which covers only 47278. The
        /// numbering and the chain continue as before.
        /// </summary>
        public static string 싿슥() => yj[1920] ?? yk(1920, 47278, 1);

        /// <summary>
        /// Slot 1921 spans 211 integers, 47279 through 47489, so slot 1922 starts at 47490.
        /// </summary>
        public static string 싿싟() => yj[1921] ?? yk(1921, 47279, 211);

        public static string 싿신() => yj[1922] ?? yk(1922, 47490, 3);

        public static string 싿쌋() => yj[1923] ?? yk(1923, 47493, 50);

        /// <summary>
        /// Width 144 for slot 1924 gives 47543 + 144 = 47687, and a width-2 call at slot 1925
        /// follows.
        /// </summary>
        public static string 싿쌢() => yj[1924] ?? yk(1924, 47543, 144);

        public static string 싿싧() => yj[1925] ?? yk(1925, 47687, 2);

        /// <summary>
        /// Slot 1926 has the largest third argument in the file, 558, taking the chain from 47689
        /// to 48247. No other single call here covers as many integers.
        /// </summary>
        public static string 싿슻() => yj[1926] ?? yk(1926, 47689, 558);

        public static string 싿싉() => yj[1927] ?? yk(1927, 48247, 6);

        public static string 싿싡() => yj[1928] ?? yk(1928, 48253, 25);

        public static string 싿싁() => yj[1929] ?? yk(1929, 48278, 42);

        public static string 싿싎() => yj[1930] ?? yk(1930, 48320, 18);

        public static string 싿싰() => yj[1931] ?? yk(1931, 48338, 21);

        public static string 싿슶() => yj[1932] ?? yk(1932, 48359, 21);

        public static string 싿슴() => yj[1933] ?? yk(1933, 48380, 24);

        public static string 싿쌜() => yj[1934] ?? yk(1934, 48404, 31);

        public static string 싿싿() => yj[1935] ?? yk(1935, 48435, 34);

        public static string 싿쌚() => yj[1936] ?? yk(1936, 48469, 24);

        public static string 싿슭() => yj[1937] ?? yk(1937, 48493, 27);

        public static string 싿슱() => yj[1938] ?? yk(1938, 48520, 19);

        public static string 싿시() => yj[1939] ?? yk(1939, 48539, 22);

        public static string 싿슪() => yj[1940] ?? yk(1940, 48561, 13);

        public static string 싿쌄() => yj[1941] ?? yk(1941, 48574, 18);

        public static string 싿싴() => yj[1942] ?? yk(1942, 48592, 11);

        public static string 싿싦() => yj[1943] ?? yk(1943, 48603, 14);

        public static string 싿싃() => yj[1944] ?? yk(1944, 48617, 18);

        public static string 싿싯() => yj[1945] ?? yk(1945, 48635, 8);

        public static string 싿싗() => yj[1946] ?? yk(1946, 48643, 17);

        public static string 싿싮() => yj[1947] ?? yk(1947, 48660, 12);

        public static string 싿쌛() => yj[1948] ?? yk(1948, 48672, 16);

        public static string 싿싂() => yj[1949] ?? yk(1949, 48688, 18);

        public static string 싿쌒() => yj[1950] ?? yk(1950, 48706, 6);

        public static string 싿식() => yj[1951] ?? yk(1951, 48712, 7);

        public static string 싿싣() => yj[1952] ?? yk(1952, 48719, 17);

        public static string 싿싈() => yj[1953] ?? yk(1953, 48736, 20);

        public static string 싿실() => yj[1954] ?? yk(1954, 48756, 17);

        public static string 싿싩() => yj[1955] ?? yk(1955, 48773, 23);

        public static string 싿싘() => yj[1956] ?? yk(1956, 48796, 18);

        public static string 싿슺() => yj[1957] ?? yk(1957, 48814, 21);

        public static string 싿쌁() => yj[1958] ?? yk(1958, 48835, 17);

        public static string 싿싊() => yj[1959] ?? yk(1959, 48852, 18);

        public static string 싿심() => yj[1960] ?? yk(1960, 48870, 9);

        public static string 싿싽() => yj[1961] ?? yk(1961, 48879, 6);

        public static string 싿슮() => yj[1962] ?? yk(1962, 48885, 14);

        public static string 싿쌕() => yj[1963] ?? yk(1963, 48899, 8);

        public static string 싿슨() => yj[1964] ?? yk(1964, 48907, 8);

        public static string 싿쌃() => yj[1965] ?? yk(1965, 48915, 12);

        public static string 싿쌆() => yj[1966] ?? yk(1966, 48927, 12);

        public static string 싿싏() => yj[1967] ?? yk(1967, 48939, 9);

        public static string 싿싙() => yj[1968] ?? yk(1968, 48948, 9);

        public static string 싿쌞() => yj[1969] ?? yk(1969, 48957, 12);

        public static string 싿싆() => yj[1970] ?? yk(1970, 48969, 9);

        public static string 싿싪() => yj[1971] ?? yk(1971, 48978, 9);

        public static string 싿쌗() => yj[1972] ?? yk(1972, 48987, 15);

        /// <summary>
        /// Slots 1973 to 1975 take 21, 24 and 22, moving the chain from 49002 through 49023 and
        /// 49047 to 49069.
        /// </summary>
        public static string 싿싇() => yj[1973] ?? yk(1973, 49002, 21);

        public static string 싿슳() => yj[1974] ?? yk(1974, 49023, 24);

        public static string 싿싕() => yj[1975] ?? yk(1975, 49047, 22);

        public static string 싿싅() => yj[1976] ?? yk(1976, 49069, 13);

        public static string 싿슬() => yj[1977] ?? yk(1977, 49082, 13);

        public static string 싿싱() => yj[1978] ?? yk(1978, 49095, 7);

        public static string 싿싳() => yj[1979] ?? yk(1979, 49102, 16);

        public static string 싿슦() => yj[1980] ?? yk(1980, 49118, 16);

        public static string 싿싺() => yj[1981] ?? yk(1981, 49134, 12);

        public static string 싿싋() => yj[1982] ?? yk(1982, 49146, 17);

        /// <summary>
        /// Width 3 at slot 1983 keeps the chain going: 49163 + 3 = 49166.
        /// </summary>
        public static string 싿싨() => yj[1983] ?? yk(1983, 49163, 3);

        public static string 싿싻() => yj[1984] ?? yk(1984, 49166, 12);

        public static string 싿쌡() => yj[1985] ?? yk(1985, 49178, 8);

        /// <summary>
        /// In this last accessor, slot 1986 starts at 49186 and spans 4, so the run ends just
        /// before 49190. The difference 49190 - 41875 = 7315 is the sum of every third argument in
        /// the file. An accessor added after this one would take slot 1987 and start at 49190 if
        /// the run is to stay contiguous.
        /// </summary>
        public static string 싿싶() => yj[1986] ?? yk(1986, 49186, 4);
    }
}
