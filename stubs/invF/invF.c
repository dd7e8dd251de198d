/* Stand-in for the missing native invF library: inverse CDFs (quantiles) used by DrawDistribution and SimWiz */
/*
 * double invF(int dist, double mean, double stdDev, double minI, double maxI, double U, int *eRR)
 *
 * Returns the U-quantile of a distribution given by its own mean and standard deviation:
 *   0 beta on [minI,maxI] (shapes matched to mean and stdDev on that interval)
 *   2 exponential (mean; stdDev, minI, maxI ignored)
 *   4 gamma (shape (mean/sd)^2, scale sd^2/mean; minI, maxI ignored)
 *   5 lognormal (mean and sd of the variable itself; minI, maxI ignored)
 *   6 normal (minI, maxI ignored)
 *   7 Poisson (mean; smallest k with CDF(k) >= U; stdDev, minI, maxI ignored)
 *   8 triangular on [minI,maxI], mode = 3*mean - minI - maxI (stdDev ignored)
 * *eRR: 0 ok, 1 bad parameters or unknown code, 2 U not in [0,1], 3 beta computation
 * failed, 4 gamma computation failed (also used by Poisson). On any error the result is mean.
 * U = 0 / U = 1 give the support ends where finite; on an unbounded side the quantile of a
 * tail probability of 1e-300 is returned (normal: about mean -/+ 37 sd).
 *
 * Build: cc -shared -fPIC -O2 -o libinvF.so stubs/invF/invF.c -lm
 */
#include <math.h>
#include <float.h>

#define TINY_P 1e-300        /* stands in for a zero tail probability */
#define EPS 1e-15
#define FPMIN 1e-300
#define MAXIT 5000000L       /* series/continued fraction terms (O(sqrt(shape)) are needed) */
#define LN_SQRT_2PI 0.91893853320467274178
#define SQRT2 1.41421356237309504880

/* ---- inverse standard normal: Acklam's rational approximation + one Halley step ---- */
static double ninv_lower(double p)   /* 0 < p <= 0.5 */
{
    static const double a[] = {-3.969683028665376e+01, 2.209460984245205e+02, -2.759285104469687e+02,
                               1.383577518672690e+02, -3.066479806614716e+01, 2.506628277459239e+00};
    static const double b[] = {-5.447609879822406e+01, 1.615858368580409e+02, -1.556989798598866e+02,
                               6.680131188771972e+01, -1.328068155288572e+01};
    static const double c[] = {-7.784894002430293e-03, -3.223964580411365e-01, -2.400758277161838e+00,
                               -2.549732539343734e+00, 4.374664141464968e+00, 2.938163982698783e+00};
    static const double d[] = {7.784695709041462e-03, 3.224671290700398e-01, 2.445134137142996e+00,
                               3.754408661907416e+00};
    double x, r;
    if (p < 0.02425) {
        r = sqrt(-2.0 * log(p));
        x = (((((c[0]*r + c[1])*r + c[2])*r + c[3])*r + c[4])*r + c[5]) /
            ((((d[0]*r + d[1])*r + d[2])*r + d[3])*r + 1.0);
    } else {
        double q = p - 0.5; r = q * q;
        x = (((((a[0]*r + a[1])*r + a[2])*r + a[3])*r + a[4])*r + a[5]) * q /
            (((((b[0]*r + b[1])*r + b[2])*r + b[3])*r + b[4])*r + 1.0);
    }
    /* Halley refinement against the exact lower tail 0.5*erfc(-x/sqrt2) */
    double e = 0.5 * erfc(-x / SQRT2) - p;
    double u = e * exp(LN_SQRT_2PI + 0.5 * x * x);
    return x - u / (1.0 + 0.5 * x * u);
}

/* quantile with lower tail p and upper tail q = 1 - p (both given for accuracy) */
static double ninv(double p, double q)
{
    return (p <= q) ? ninv_lower(p) : -ninv_lower(q);
}

/* ---- regularized incomplete gamma, returned as logs of P(a,x) and Q(a,x) ---- */
/* log(x^a e^-x / Gamma(a)), written to avoid cancellation for large a */
static double gam_lpref(double a, double x, double t /* = log x */)
{
    if (a < 15.0) return a * t - x - lgamma(a);
    double ia = 1.0 / a, ia2 = ia * ia;
    double st = ia * (1.0/12 - ia2 * (1.0/360 - ia2 * (1.0/1260 - ia2 * (1.0/1680 - ia2/1188))));
    double d = (x - a) / a;
    double core = (fabs(d) < 0.5) ? a * (log1p(d) - d) : a * (t - log(a)) - (x - a);
    return core + 0.5 * log(a) - LN_SQRT_2PI - st;
}

static int incgamma(double a, double x, double t, double *lP, double *lQ)
{
    if (x <= 0.0) { *lP = -INFINITY; *lQ = 0.0; return 0; }
    double lp = gam_lpref(a, x, t);
    long n;
    if (x < a + 1.0) {                       /* series for P */
        double term = 1.0 / a, sum = term;
        for (n = 1; n < MAXIT; n++) {
            term *= x / (a + n); sum += term;
            if (term < sum * EPS) break;
        }
        if (n >= MAXIT) return -1;
        *lP = lp + log(sum);
        *lQ = log1p(-exp(*lP));
    } else {                                 /* continued fraction for Q (modified Lentz) */
        double b = x + 1.0 - a, c = 1.0 / FPMIN, d = 1.0 / b, h = d;
        for (n = 1; n < MAXIT; n++) {
            double an = -n * (n - a);
            b += 2.0;
            d = an * d + b; if (fabs(d) < FPMIN) d = FPMIN;
            c = b + an / c; if (fabs(c) < FPMIN) c = FPMIN;
            d = 1.0 / d;
            double del = d * c; h *= del;
            if (fabs(del - 1.0) < EPS) break;
        }
        if (n >= MAXIT) return -1;
        *lQ = lp + log(h);
        *lP = log1p(-exp(*lQ));
    }
    return 0;
}

/* ---- regularized incomplete beta I_x(a,b), returned as logs of I and 1-I ---- */
static int betacf(double a, double b, double x, double *h_out)
{
    double qab = a + b, qap = a + 1.0, qam = a - 1.0, c = 1.0, d = 1.0 - qab * x / qap, h;
    long m;
    if (fabs(d) < FPMIN) d = FPMIN;
    d = 1.0 / d; h = d;
    for (m = 1; m < MAXIT; m++) {
        double m2 = 2.0 * m, aa = m * (b - m) * x / ((qam + m2) * (a + m2));
        d = 1.0 + aa * d; if (fabs(d) < FPMIN) d = FPMIN;
        c = 1.0 + aa / c; if (fabs(c) < FPMIN) c = FPMIN;
        d = 1.0 / d; h *= d * c;
        aa = -(a + m) * (qab + m) * x / ((a + m2) * (qap + m2));
        d = 1.0 + aa * d; if (fabs(d) < FPMIN) d = FPMIN;
        c = 1.0 + aa / c; if (fabs(c) < FPMIN) c = FPMIN;
        d = 1.0 / d;
        double del = d * c; h *= del;
        if (fabs(del - 1.0) < EPS) break;
    }
    *h_out = h;
    return m >= MAXIT ? -1 : 0;
}

/* lbp = log(x^a (1-x)^b / B(a,b)) with t = log x */
static int incbeta(double a, double b, double lbeta, double x, double t, double *lI, double *lJ, double *lbp)
{
    double h;
    if (x <= 0.0 && t == -INFINITY) { *lI = -INFINITY; *lJ = 0.0; *lbp = -INFINITY; return 0; }
    if (x >= 1.0) { *lI = 0.0; *lJ = -INFINITY; *lbp = -INFINITY; return 0; }
    *lbp = a * t + b * log1p(-x) - lbeta;
    if (x < (a + 1.0) / (a + b + 2.0)) {
        if (betacf(a, b, x, &h)) return -1;
        *lI = *lbp + log(h / a);
        *lJ = log1p(-exp(*lI));
    } else {
        if (betacf(b, a, 1.0 - x, &h)) return -1;
        *lJ = *lbp + log(h / b);
        *lI = log1p(-exp(*lJ));
    }
    return 0;
}

/* ---- safeguarded Newton/bisection in t = log x on g(t) (increasing in t) ---- */
typedef struct { double a, b, lbeta, ltarget; int upper; } par_t;
typedef int (*gfun)(const par_t *, double t, double *g, double *dg);

/* gamma(shape a, scale 1): g = +-(log T(x) - log target), T = P (lower) or Q (upper) */
static int g_gamma(const par_t *P, double t, double *g, double *dg)
{
    double x = exp(t), lP, lQ;
    if (incgamma(P->a, x, t, &lP, &lQ)) return -1;
    double lT = P->upper ? lQ : lP;
    *g = P->upper ? P->ltarget - lT : lT - P->ltarget;
    *dg = exp(gam_lpref(P->a, x, t) - lT);          /* d log T / d log x, up to sign */
    return 0;
}

/* beta(a,b) on [0,1], lower tail only: g = log I(x) - log target */
static int g_beta(const par_t *P, double t, double *g, double *dg)
{
    double x = exp(t), lI, lJ, lbp;
    if (t >= 0.0) { *g = -P->ltarget; *dg = NAN; return 0; }
    if (incbeta(P->a, P->b, P->lbeta, x, t, &lI, &lJ, &lbp)) return -1;
    *g = lI - P->ltarget;
    *dg = exp(lbp - lI) / (1.0 - x);
    return 0;
}

/* returns 0 and *tout on success, 1 if the root lies below tmin (x underflows), -1 on failure */
static int solve(gfun f, const par_t *P, double t0, double tmin, double tmax, double *tout)
{
    double lo, hi, t, g, dg, step = 1.0;
    if (t0 < tmin) t0 = tmin;
    if (t0 > tmax) t0 = tmax;
    if (f(P, t0, &g, &dg)) return -1;
    if (g == 0.0) { *tout = t0; return 0; }
    double tl = t0, gl = g, dgl = dg;            /* last evaluated point */
    if (g < 0) {                                  /* bracket: search upward */
        lo = t0;
        for (;;) {
            if (lo >= tmax) return -1;
            t = fmin(t0 + step, tmax); step *= 2.0;
            if (f(P, t, &g, &dg)) return -1;
            tl = t; gl = g; dgl = dg;
            if (g >= 0) { hi = t; break; }
            lo = t;
        }
    } else {                                      /* bracket: search downward */
        hi = t0;
        for (;;) {
            if (hi <= tmin) return 1;
            t = fmax(t0 - step, tmin); step *= 2.0;
            if (f(P, t, &g, &dg)) return -1;
            tl = t; gl = g; dgl = dg;
            if (g <= 0) { lo = t; break; }
            hi = t;
        }
    }
    if (gl == 0.0) { *tout = tl; return 0; }
    t = tl; g = gl; dg = dgl;
    double prev = INFINITY;
    for (int it = 0; it < 400; it++) {
        double tn = t - g / dg;
        int newton = isfinite(g) && isfinite(dg) && dg > 0 && tn > lo && tn < hi;
        if (newton) {
            double dt = fabs(tn - t), scale = 1.0 + fabs(t);
            /* converged, or stalled at the rounding-noise floor */
            if (dt <= 1e-15 * scale || (dt <= 1e-10 * scale && dt >= 0.5 * prev)) { *tout = tn; return 0; }
            prev = dt;
        } else {
            tn = 0.5 * (lo + hi);
        }
        if (hi - lo <= 1e-15 * (1.0 + fabs(lo))) { *tout = tn; return 0; }
        if (f(P, tn, &g, &dg)) return -1;
        t = tn;
        if (g == 0.0) { *tout = t; return 0; }
        if (g < 0) lo = t; else hi = t;
    }
    return -1;
}

/* ---- the distributions (p = lower tail, q = upper tail, both > 0 here) ---- */
static int q_gamma(double a, double p, double q, double *x)
{
    par_t P = {a, 0, 0, 0, p > q};
    double tl = P.upper ? q : p, x0, t;
    P.ltarget = log(tl);
    double z = ninv(p, q), c = 1.0 / (9.0 * a), w = 1.0 - c + z * sqrt(c);
    x0 = a * w * w * w;                                   /* Wilson-Hilferty */
    if (!P.upper && (a < 1.0 || !(x0 > 0)))
        x0 = exp((P.ltarget + lgamma(a + 1.0)) / a);      /* small-x power law */
    if (!(x0 > 0) || !isfinite(x0)) x0 = fmax(a, 1.0);
    int r = solve(g_gamma, &P, log(x0), -800.0, 709.0, &t);
    if (r < 0) return -1;
    *x = (r == 1) ? 0.0 : exp(t);
    return 0;
}

/* returns y with I_y(a,b) = p, p <= 0.5 */
static int q_beta_lower(double a, double b, double p, double *y)
{
    par_t P = {a, b, lgamma(a) + lgamma(b) - lgamma(a + b), log(p), 0};
    double m = a / (a + b), s = sqrt(a * b / ((a + b) * (a + b) * (a + b + 1.0)));
    double xn = m + ninv(p, 1.0 - p) * s, xp = exp((P.ltarget + log(a) + P.lbeta) / a), x0, t;
    x0 = (a >= 1.0 && xn > 0.0) ? xn : fmin(xp, m);
    if (!(x0 > 0) || !(x0 < 1)) x0 = m;
    int r = solve(g_beta, &P, log(x0), -800.0, 0.0, &t);
    if (r < 0) return -1;
    *y = (r == 1) ? 0.0 : exp(t);
    return 0;
}

/* Poisson: smallest k with CDF(k) >= U, CDF(k) = Q(k+1, lam), 1 - CDF(k) = P(k+1, lam) */
static int pois_ok(double lam, double k, int upper, double lt, int *res)
{
    double lP, lQ;
    if (k < 0) { *res = 0; return 0; }
    if (incgamma(k + 1.0, lam, log(lam), &lP, &lQ)) return -1;
    *res = upper ? (lP <= lt) : (lQ >= lt);
    return 0;
}

static int q_poisson(double lam, double p, double q, double *k)
{
    int upper = p > q, ok;
    double lt = log(upper ? q : p), z = ninv(p, q);
    double k0 = floor(lam + z * sqrt(lam) + (z * z - 1.0) / 6.0 + 0.5), lo, hi, step = 1.0;
    if (!(k0 >= 0)) k0 = 0;
    if (pois_ok(lam, k0, upper, lt, &ok)) return -1;
    if (ok) {
        hi = k0;
        for (;;) {
            lo = fmax(hi - step, -1.0); step *= 2.0;
            if (pois_ok(lam, lo, upper, lt, &ok)) return -1;
            if (!ok) break;
            hi = lo;
        }
    } else {
        lo = k0;
        for (;;) {
            hi = lo + step; step *= 2.0;
            if (hi > 1e17) return -1;
            if (pois_ok(lam, hi, upper, lt, &ok)) return -1;
            if (ok) break;
            lo = hi;
        }
    }
    while (hi - lo > 1.0) {
        double mid = floor(lo + (hi - lo) / 2.0);
        if (pois_ok(lam, mid, upper, lt, &ok)) return -1;
        if (ok) hi = mid; else lo = mid;
    }
    *k = hi;
    return 0;
}

__attribute__((visibility("default")))
double invF(int dist, double mean, double stdDev, double minI, double maxI, double U, int *eRR)
{
    int dummy;
    if (!eRR) eRR = &dummy;
    *eRR = 1;
    if (!isfinite(mean)) return mean;
    int bad;                                    /* parameter checks per distribution */
    switch (dist) {
    case 0: bad = !(isfinite(minI) && isfinite(maxI) && minI < maxI && stdDev > 0 && isfinite(stdDev)
                    && mean > minI && mean < maxI && stdDev * stdDev < (mean - minI) * (maxI - mean)); break;
    case 2: bad = !(mean > 0); break;
    case 4: case 5: bad = !(mean > 0 && stdDev > 0 && isfinite(stdDev)); break;
    case 6: bad = !(stdDev > 0 && isfinite(stdDev)); break;
    case 7: bad = !(mean >= 0); break;
    case 8: {
        double mode = 3.0 * mean - minI - maxI, tol = 1e-9 * (maxI - minI);
        bad = !(isfinite(minI) && isfinite(maxI) && minI < maxI && mode >= minI - tol && mode <= maxI + tol);
        break;
    }
    default: bad = 1;
    }
    if (bad) return mean;
    if (!(U >= 0.0 && U <= 1.0)) { *eRR = 2; return mean; }
    *eRR = 0;

    /* finite support ends */
    if (U == 0.0 && dist != 6) return (dist == 0 || dist == 8) ? minI : 0.0;
    if (U == 1.0 && (dist == 0 || dist == 8)) return maxI;
    double p = U, q = 1.0 - U;                  /* 1 - U is exact for U >= 0.5 */
    if (p < TINY_P) p = TINY_P;
    if (q < TINY_P) q = TINY_P;

    switch (dist) {
    case 0: {
        double w = maxI - minI, m = (mean - minI) / w, v = (stdDev / w) * (stdDev / w);
        double k = m * (1.0 - m) / v - 1.0, a = m * k, b = (1.0 - m) * k, y;
        if (p <= q) {
            if (q_beta_lower(a, b, p, &y)) { *eRR = 3; return mean; }
            return minI + y * w;
        }
        if (q_beta_lower(b, a, q, &y)) { *eRR = 3; return mean; }
        return maxI - y * w;
    }
    case 2:
        return (p <= q) ? -mean * log1p(-p) : -mean * log(q);
    case 4: {
        double a = (mean / stdDev) * (mean / stdDev), x;
        if (q_gamma(a, p, q, &x)) { *eRR = 4; return mean; }
        return x * (stdDev * stdDev / mean);
    }
    case 5: {
        double cv = stdDev / mean, s2 = log1p(cv * cv);
        return exp(log(mean) - 0.5 * s2 + sqrt(s2) * ninv(p, q));
    }
    case 6:
        return mean + stdDev * ninv(p, q);
    case 7: {
        double k;
        if (mean == 0.0) return 0.0;
        if (q_poisson(mean, p, q, &k)) { *eRR = 4; return mean; }
        return k;
    }
    case 8: {
        double w = maxI - minI, mode = fmin(fmax(3.0 * mean - minI - maxI, minI), maxI);
        if (p * w <= mode - minI)               /* p <= F(mode) */
            return minI + sqrt(p * w * (mode - minI));
        return maxI - sqrt(q * w * (maxI - mode));
    }
    }
    *eRR = 1;
    return mean;
}
