/*
 * calc.c - the native calc library of Meltania (calc64.dll, on Linux libcalc64.so), called
 * through Common/SafeNativeMethods.vb.
 * Kev ints in, equivalence class out: 1 (royal flush) .. 7462 (7-5-4-3-2 offsuit), lower is
 * better. The TwoPlusTwo functions walk the HandRanks table built by Evaluator/HugeArray.vb.
 * The enumeration functions step the state kept by Evaluator/CalcEnumeration.vb and score it.
 * The class tables are filled once when the library is loaded and only read afterwards.
 */
#include <stdint.h>

#define EXPORT __attribute__((visibility("default")))
#define NRANKS 13
#define MAXSLOTS 25
#define MAXPLAYERS 10

/* class tables, indexed by ranks 0 (deuce) .. 12 (ace) or by 13-bit rank masks */
static uint16_t sfClass[NRANKS];
static uint16_t quadClass[NRANKS][NRANKS];
static uint16_t fullHouseClass[NRANKS][NRANKS];
static uint16_t flushClass[1 << NRANKS];
static uint16_t straightClass[NRANKS];
static uint16_t tripsClass[NRANKS][NRANKS][NRANKS];
static uint16_t twoPairClass[NRANKS][NRANKS][NRANKS];
static uint16_t pairClass[NRANKS][NRANKS][NRANKS][NRANKS];
static uint16_t highClass[1 << NRANKS];
/* highest rank of a straight in a rank mask (3 = five-high), -1 for none */
static int8_t straightTop[1 << NRANKS];
static int kevOfIndex[52];

/* the 21 five-card subsets of seven cards; row r leaves out the r-th pair (i,j), i<j */
static const int comb7[21][5] = {
    {2, 3, 4, 5, 6}, {1, 3, 4, 5, 6}, {1, 2, 4, 5, 6}, {1, 2, 3, 5, 6}, {1, 2, 3, 4, 6},
    {1, 2, 3, 4, 5}, {0, 3, 4, 5, 6}, {0, 2, 4, 5, 6}, {0, 2, 3, 5, 6}, {0, 2, 3, 4, 6},
    {0, 2, 3, 4, 5}, {0, 1, 4, 5, 6}, {0, 1, 3, 5, 6}, {0, 1, 3, 4, 6}, {0, 1, 3, 4, 5},
    {0, 1, 2, 5, 6}, {0, 1, 2, 4, 6}, {0, 1, 2, 4, 5}, {0, 1, 2, 3, 6}, {0, 1, 2, 3, 5},
    {0, 1, 2, 3, 4}};

static int highestBit(unsigned m) { return 31 - __builtin_clz(m); }

static int findStraightTop(unsigned m)
{
    for (int top = 12; top >= 4; top--)
        if (((m >> (top - 4)) & 0x1F) == 0x1F)
            return top;
    return ((m & 0x100F) == 0x100F) ? 3 : -1;
}

/* Numbers every class in order: categories from best to worst, and inside a category the
 * hands by their deciding ranks, highest first. 5-rank masks in falling numeric order are
 * exactly the hands in falling order of their ranks. */
__attribute__((constructor)) static void initTables(void)
{
    static const int primes[NRANKS] = {2, 3, 5, 7, 11, 13, 17, 19, 23, 29, 31, 37, 41};
    static const int suitBits[4] = {0x2000, 0x4000, 0x1000, 0x8000};
    int cls = 1;
    int q, k, t, p, a, b, c, m;

    for (m = 0; m < (1 << NRANKS); m++)
        straightTop[m] = (int8_t)findStraightTop((unsigned)m);
    for (t = 12; t >= 3; t--)
        sfClass[t] = (uint16_t)cls++;
    for (q = 12; q >= 0; q--)
        for (k = 12; k >= 0; k--)
            if (k != q)
                quadClass[q][k] = (uint16_t)cls++;
    for (t = 12; t >= 0; t--)
        for (p = 12; p >= 0; p--)
            if (p != t)
                fullHouseClass[t][p] = (uint16_t)cls++;
    for (m = (1 << NRANKS) - 1; m >= 0; m--)
        if (__builtin_popcount(m) == 5 && straightTop[m] < 0)
            flushClass[m] = (uint16_t)cls++;
    for (t = 12; t >= 3; t--)
        straightClass[t] = (uint16_t)cls++;
    for (t = 12; t >= 0; t--)
        for (a = 12; a >= 0; a--)
            for (b = a - 1; b >= 0; b--)
                if (a != t && b != t)
                    tripsClass[t][a][b] = (uint16_t)cls++;
    for (a = 12; a >= 0; a--)
        for (b = a - 1; b >= 0; b--)
            for (k = 12; k >= 0; k--)
                if (k != a && k != b)
                    twoPairClass[a][b][k] = (uint16_t)cls++;
    for (p = 12; p >= 0; p--)
        for (a = 12; a >= 0; a--)
            for (b = a - 1; b >= 0; b--)
                for (c = b - 1; c >= 0; c--)
                    if (a != p && b != p && c != p)
                        pairClass[p][a][b][c] = (uint16_t)cls++;
    for (m = (1 << NRANKS) - 1; m >= 0; m--)
        if (__builtin_popcount(m) == 5 && straightTop[m] < 0)
            highClass[m] = (uint16_t)cls++;

    for (m = 0; m < 52; m++) {
        int r = m % 13;
        kevOfIndex[m] = (1 << (16 + r)) | suitBits[m / 13] | (r << 8) | primes[r];
    }
}

/* The n highest ranks of inAvail, descending, into out. Only nonsense input (a rank more than
 * four times) lacks ranks; then the highest absent ranks fill up, so any input gives a class. */
static void topRanks(unsigned inAvail, unsigned inExclude, int n, int *out)
{
    unsigned m = inAvail & ~inExclude, chosen = 0;
    for (int i = 0; i < n; i++) {
        if (m == 0)
            m = 0x1FFF & ~inAvail & ~inExclude & ~chosen;
        int r = highestBit(m);
        chosen |= 1u << r;
        m &= ~(1u << r);
    }
    for (int i = 0; i < n; i++) {
        out[i] = highestBit(chosen);
        chosen &= ~(1u << out[i]);
    }
}

/* best hand without regard to suits, from the count of each rank */
static int rankClass(const int *cnt, unsigned present)
{
    int q = -1, t = -1, t2 = -1, p1 = -1, p2 = -1, r, k[3];
    for (r = 12; r >= 0; r--) {
        if (cnt[r] >= 4) {
            if (q < 0) q = r;
        } else if (cnt[r] == 3) {
            if (t < 0) t = r; else if (t2 < 0) t2 = r;
        } else if (cnt[r] == 2) {
            if (p1 < 0) p1 = r; else if (p2 < 0) p2 = r;
        }
    }
    if (q >= 0) {
        topRanks(present, 1u << q, 1, k);
        return quadClass[q][k[0]];
    }
    if (t >= 0 && (t2 >= 0 || p1 >= 0))
        return fullHouseClass[t][t2 > p1 ? t2 : p1];
    if (straightTop[present] >= 0)
        return straightClass[(int)straightTop[present]];
    if (t >= 0) {
        topRanks(present, 1u << t, 2, k);
        return tripsClass[t][k[0]][k[1]];
    }
    if (p2 >= 0) {
        topRanks(present, (1u << p1) | (1u << p2), 1, k);
        return twoPairClass[p1][p2][k[0]];
    }
    if (p1 >= 0) {
        topRanks(present, 1u << p1, 3, k);
        return pairClass[p1][k[0]][k[1]][k[2]];
    }
    while (__builtin_popcount(present) > 5)
        present &= present - 1; /* no rank twice here, so at least five ranks are present */
    return highClass[present];
}

/* class of the best five of n (5..7) Kev ints; reads only the rank nibble and the suit bits */
static int evalCards(const int *inCards, int n)
{
    int cnt[NRANKS] = {0};
    unsigned present = 0, suitRanks[4] = {0, 0, 0, 0};
    int i, b, best;

    for (i = 0; i < n; i++) {
        int r = (inCards[i] >> 8) & 0xF;
        int s = (inCards[i] >> 12) & 0xF;
        if (r > 12) r = 12;
        cnt[r]++;
        present |= 1u << r;
        for (b = 0; b < 4; b++)
            if (s & (1 << b))
                suitRanks[b] |= 1u << r;
    }
    best = rankClass(cnt, present);
    for (b = 0; b < 4; b++) {
        unsigned m = suitRanks[b];
        int v;
        if (__builtin_popcount(m) < 5)
            continue;
        if (straightTop[m] >= 0) {
            v = sfClass[(int)straightTop[m]];
        } else {
            while (__builtin_popcount(m) > 5)
                m &= m - 1; /* drop the lowest rank */
            v = flushClass[m];
        }
        if (v < best) best = v;
    }
    return best;
}

static int kevInt(int inIndex)
{
    return (inIndex >= 0 && inIndex < 52) ? kevOfIndex[inIndex] : 0;
}

/* Kev class of board (card indices) plus one pocket */
static int evalIndices(const int *inBoard, int inPocket0, int inPocket1)
{
    int c[7];
    for (int i = 0; i < 5; i++)
        c[i] = kevInt(inBoard[i]);
    c[5] = kevInt(inPocket0);
    c[6] = kevInt(inPocket1);
    return evalCards(c, 7);
}

/* One holder of the best value wins, several tie; the counts are added to winTie (10x3). */
static void addWinTie(const int *inValues, int inNrPlayer, int inLowerIsBetter, uint64_t *winTie)
{
    int best = inValues[0], holders = 0, p;
    for (p = 1; p < inNrPlayer; p++)
        if (inLowerIsBetter ? inValues[p] < best : inValues[p] > best)
            best = inValues[p];
    for (p = 0; p < inNrPlayer; p++)
        if (inValues[p] == best)
            holders++;
    for (p = 0; p < inNrPlayer; p++)
        if (inValues[p] == best)
            winTie[p * 3 + (holders == 1 ? 0 : 1)] += 1;
}

static int clampPlayers(int inNrPlayer)
{
    return inNrPlayer > MAXPLAYERS ? MAXPLAYERS : inNrPlayer;
}

/* ---------- enumeration state ----------
 * The free slots (manipulateTheseCards = 1) in slot order form a tuple. Inside one group (the
 * board, or the two pockets of one player) the free slots hold rising cards, so every deal has
 * exactly one tuple. The tuples are visited in lexicographic order; VB's first state (every free
 * slot the lowest free card, in slot order) is the smallest one. */
typedef struct {
    int *it;
    int *inUse;
    int slot[MAXSLOTS];
    int group[MAXSLOTS];
    int count;
    int lowCard;
    int highCard;
} Perm;

static void permInit(Perm *p, int *it, int *inUse, const int *manip, int arraySize, int lowCard)
{
    p->it = it;
    p->inUse = inUse;
    p->count = 0;
    p->lowCard = lowCard;
    p->highCard = lowCard + 51;
    for (int s = 0; s <= arraySize && s < MAXSLOTS; s++) {
        if (manip[s] == 1) {
            p->slot[p->count] = s;
            p->group[p->count] = s < 5 ? 0 : (s - 5) / 2 + 1;
            p->count++;
        }
    }
}

/* gives free slots from inFrom on the lowest cards allowed; undoes itself on failure */
static int permFill(Perm *p, int inFrom)
{
    for (int j = inFrom; j < p->count; j++) {
        int c = p->lowCard;
        if (j > 0 && p->group[j - 1] == p->group[j])
            c = p->it[p->slot[j - 1]] + 1;
        while (c <= p->highCard && p->inUse[c])
            c++;
        if (c > p->highCard) {
            for (int u = inFrom; u < j; u++)
                p->inUse[p->it[p->slot[u]]] = 0;
            return 0;
        }
        p->it[p->slot[j]] = c;
        p->inUse[c] = 1;
    }
    return 1;
}

/* next tuple; returns 0 and leaves the state as it was when there is none */
static int permStep(Perm *p)
{
    int old[MAXSLOTS];
    int j, c;

    for (j = 0; j < p->count; j++)
        old[j] = p->it[p->slot[j]];
    for (j = p->count - 1; j >= 0; j--) {
        int s = p->slot[j];
        p->inUse[old[j]] = 0;
        for (c = old[j] + 1; c <= p->highCard; c++) {
            if (p->inUse[c])
                continue;
            p->it[s] = c;
            p->inUse[c] = 1;
            if (permFill(p, j + 1))
                return 1;
            p->inUse[c] = 0;
        }
    }
    for (j = 0; j < p->count; j++) {
        p->it[p->slot[j]] = old[j];
        p->inUse[old[j]] = 1;
    }
    return 0;
}

static void permSkip(int *it, int *inUse, int *manip, int arraySize, uint64_t iterations, int lowCard)
{
    Perm p;
    permInit(&p, it, inUse, manip, arraySize, lowCard);
    for (uint64_t i = 0; i < iterations; i++)
        if (!permStep(&p))
            break;
}

/* ---------- exports ---------- */

EXPORT int calc5(int c1, int c2, int c3, int c4, int c5)
{
    int c[5] = {c1, c2, c3, c4, c5};
    return evalCards(c, 5);
}

EXPORT int calc6(int c1, int c2, int c3, int c4, int c5, int c6)
{
    int c[6] = {c1, c2, c3, c4, c5, c6};
    return evalCards(c, 6);
}

EXPORT int calc7(int c1, int c2, int c3, int c4, int c5, int c6, int c7)
{
    int c[7] = {c1, c2, c3, c4, c5, c6, c7};
    return evalCards(c, 7);
}

/* the classes of the 21 five-card subsets of c (comb7 order) into values; returns the row of
 * the first one with the best class */
static int evalSubsets(const int *c, int *values)
{
    int best = 0;
    for (int r = 0; r < 21; r++) {
        int five[5];
        for (int i = 0; i < 5; i++)
            five[i] = c[comb7[r][i]];
        values[r] = evalCards(five, 5);
        if (values[r] < values[best])
            best = r;
    }
    return best;
}

/* index 0..20 (row order of comb7) of the first five-card subset with the best class */
EXPORT int WhichComb7(int c1, int c2, int c3, int c4, int c5, int c6, int c7)
{
    int c[7] = {c1, c2, c3, c4, c5, c6, c7};
    int values[21];
    return evalSubsets(c, values);
}

/* card indices in; the classes of the 21 subsets (comb7 order) and their minimum out */
EXPORT void calc7_AllNew(int c1, int c2, int c3, int c4, int c5, int c6, int c7,
                         int *cardvalue, int *winnervalue)
{
    int c[7] = {kevInt(c1), kevInt(c2), kevInt(c3), kevInt(c4), kevInt(c5), kevInt(c6), kevInt(c7)};
    *winnervalue = cardvalue[evalSubsets(c, cardvalue)];
}

/* 2+2 numbers (1..52) in; the 2+2 value of the seven cards out */
EXPORT void LookupHand(int c1, int c2, int c3, int c4, int c5, int c6, int c7, const int *hr,
                       int *winnerValue)
{
    int p = hr[53 + c1];
    p = hr[p + c2];
    p = hr[p + c3];
    p = hr[p + c4];
    p = hr[p + c5];
    p = hr[p + c6];
    *winnerValue = hr[p + c7];
}

/* one complete deal, card indices: bridge[5], pockets[10][2] */
EXPORT void CalcWinTieStandard(const int *bridge, const int *pockets, int nrPlayer, uint64_t *winTie)
{
    int v[MAXPLAYERS];
    nrPlayer = clampPlayers(nrPlayer);
    if (nrPlayer < 1)
        return;
    for (int k = 0; k < nrPlayer; k++)
        v[k] = evalIndices(bridge, pockets[2 * k], pockets[2 * k + 1]);
    addWinTie(v, nrPlayer, 1, winTie);
}

/* one complete deal, 2+2 numbers: bridge[5], pockets[10][2] */
EXPORT void CalcWinTieTwoPlusTwo(const int *bridge, const int *pockets, int nrPlayer, const int *hr,
                                 uint64_t *winTie)
{
    int v[MAXPLAYERS];
    nrPlayer = clampPlayers(nrPlayer);
    if (nrPlayer < 1)
        return;
    int b = hr[53 + bridge[0]];
    b = hr[b + bridge[1]];
    b = hr[b + bridge[2]];
    b = hr[b + bridge[3]];
    b = hr[b + bridge[4]];
    for (int k = 0; k < nrPlayer; k++)
        v[k] = hr[hr[b + pockets[2 * k]] + pockets[2 * k + 1]];
    addWinTie(v, nrPlayer, 0, winTie);
}

/* permsLeft times: step, then score the deal as CalcWinTieTwoPlusTwo does with the HandRanks
 * table hr, or as CalcWinTieStandard does when hr is 0 (slots 0..4 board, pockets from 5 on) */
static void stepAndScore(int *it, int *inUse, int *manip, int arraySize, int nrPlayer,
                         const int *hr, uint64_t *winTie, int permsLeft)
{
    Perm p;
    permInit(&p, it, inUse, manip, arraySize, hr ? 1 : 0);
    for (int i = 0; i < permsLeft && nrPlayer > 0; i++) {
        if (!permStep(&p))
            break;
        if (hr)
            CalcWinTieTwoPlusTwo(it, it + 5, nrPlayer, hr, winTie);
        else
            CalcWinTieStandard(it, it + 5, nrPlayer, winTie);
    }
}

/* skip functions: advance the state by iterations steps (Kev: cards 0..51, 2+2: 1..52) */
EXPORT void makePermVB(int *it, int *inUse, int *manip, int arraySize, uint64_t iterations)
{
    permSkip(it, inUse, manip, arraySize, iterations, 0);
}

EXPORT void makePermOnlyBridgeVB(int *it, int *inUse, int *manip, int arraySize, uint64_t iterations)
{
    permSkip(it, inUse, manip, arraySize, iterations, 0);
}

EXPORT void makePermTwoPlusTwoVB(int *it, int *inUse, int *manip, int arraySize, uint64_t iterations)
{
    permSkip(it, inUse, manip, arraySize, iterations, 1);
}

EXPORT void makePermOnlyBridgeTwoPlusTwoVB(int *it, int *inUse, int *manip, int arraySize,
                                           uint64_t iterations)
{
    permSkip(it, inUse, manip, arraySize, iterations, 1);
}

/* step and score; cardValue (10x21) and winnerValue are the caller's scratch and not needed */
EXPORT void makePermAndCalc(int *it, int *inUse, int *manip, int arraySize, int nrPlayer,
                            int *cardValue, int *winnerValue, uint64_t *winTie, int permsLeft)
{
    (void)cardValue;
    (void)winnerValue;
    stepAndScore(it, inUse, manip, arraySize, nrPlayer, 0, winTie, permsLeft);
}

EXPORT void makePermAndCalcOnlyBridge(int *it, int *inUse, int *manip, int arraySize, int nrPlayer,
                                      int *cardValue, uint64_t *winTie, int permsLeft)
{
    (void)cardValue;
    stepAndScore(it, inUse, manip, arraySize, nrPlayer, 0, winTie, permsLeft);
}

EXPORT void makePermAndCalcTwoPlusTwo(int *it, int *inUse, int *manip, int arraySize, int nrPlayer,
                                      const int *hr, uint64_t *winTie, int permsLeft)
{
    stepAndScore(it, inUse, manip, arraySize, nrPlayer, hr, winTie, permsLeft);
}

EXPORT void makePermAndCalcOnlyBridgeTwoPlusTwo(int *it, int *inUse, int *manip, int arraySize,
                                                int nrPlayer, const int *hr, uint64_t *winTie,
                                                int permsLeft)
{
    stepAndScore(it, inUse, manip, arraySize, nrPlayer, hr, winTie, permsLeft);
}
