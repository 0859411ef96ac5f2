/*
 * Stand-in for vendlx32.dll, the simulation DLL behind the CHO-B3 kd calculator
 * (mod_v_6_5_Rate_Calculations.Compute_CHO_B3_kd_Vensim). Built as libvendlx32.so and mapped
 * by a Mono <dllmap> in the program's .config.
 *
 * Only the four functions the module calls are here; the parameter and return types follow its
 * Declare lines (VB Integer = 32 bit, VB Long = 64 bit, ByVal String = char*, ByRef Single = float*).
 *
 * "MENU>RUN_OPTIMIZE" fits, by least squares, the NDF left undigested at each time point in
 * dNDF_Values.dat (lines "hours<TAB>fraction", written by the program in the current directory):
 *     f(t) = iNDF + (1 - iNDF) * exp(-kd * max(0, t - lag))
 * with lag >= 0, 0 < kd <= 1 per hour (the program shows kd x 100 in a box that ends at 100 %/h)
 * and 0 <= iNDF <= the residue in iNDF_1r.dat. vensim_get_data
 * then returns "Lag 1r", "iNDF 1r" and "kd". Every other command only succeeds; the model, option,
 * payoff and run files named in the commands are not read.
 */
#include <math.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>

#define MAX_POINTS 1000

static int fitted = 0;
static double fit_lag, fit_indf, fit_kd;

/* A number written by VB's Format in any culture: sign, digits, '.' or ',' as decimal point. */
static int parse_number(const char **p, double *out)
{
    const char *s = *p;
    double v = 0.0, scale = 1.0;
    int neg = 0, digits = 0;

    while (*s == ' ' || *s == '\t') s++;
    if (*s == '-' || *s == '+') neg = (*s++ == '-');
    while (*s >= '0' && *s <= '9') { v = v * 10.0 + (*s++ - '0'); digits++; }
    if (*s == '.' || *s == ',') {
        s++;
        while (*s >= '0' && *s <= '9') { scale /= 10.0; v += (*s++ - '0') * scale; digits++; }
    }
    if (!digits) return 0;
    *out = neg ? -v : v;
    *p = s;
    return 1;
}

/* Reads lines of one or two numbers; skips a UTF-8 byte-order mark and lines that do not parse. */
static int read_points(const char *path, double *t, double *y, int max, int want)
{
    char line[256];
    int n = 0;
    FILE *f = fopen(path, "r");
    if (!f) return -1;
    while (n < max && fgets(line, sizeof line, f)) {
        const char *p = line;
        if ((unsigned char)p[0] == 0xEF && (unsigned char)p[1] == 0xBB && (unsigned char)p[2] == 0xBF) p += 3;
        if (!parse_number(&p, &t[n])) continue;
        if (want == 2 && !parse_number(&p, &y[n])) continue;
        n++;
    }
    fclose(f);
    return n;
}

/* Sum of squares for a lag and kd, with the best iNDF in [0, indf_max] (the model is linear in it). */
static double sse(const double *t, const double *y, int n, double lag, double kd, double indf_max, double *indf)
{
    double num = 0.0, den = 0.0, s = 0.0, i;
    int k;
    for (k = 0; k < n; k++) {
        double e = exp(-kd * fmax(0.0, t[k] - lag));
        num += (y[k] - e) * (1.0 - e);
        den += (1.0 - e) * (1.0 - e);
    }
    i = den > 0.0 ? num / den : 0.0;
    i = fmin(fmax(i, 0.0), indf_max);
    for (k = 0; k < n; k++) {
        double e = exp(-kd * fmax(0.0, t[k] - lag));
        double r = y[k] - (i + (1.0 - i) * e);
        s += r * r;
    }
    *indf = i;
    return s;
}

static int run_optimize(void)
{
    double t[MAX_POINTS], y[MAX_POINTS], r[1], rt[1];
    double tmax = 0.0, ymin = 1.0, indf_max, best, lag, kd, indf, step_lag, step_kd;
    int n, k, a, b, rounds = 0;

    fitted = 0;
    n = read_points("dNDF_Values.dat", t, y, MAX_POINTS, 2);
    if (n < 2) return 0;
    for (k = 0; k < n; k++) {
        if (t[k] > tmax) tmax = t[k];
        if (y[k] < ymin) ymin = y[k];
    }
    if (tmax <= 0.0) return 0;
    /* The residue cannot exceed what was left at the end (iNDF_1r.dat, else the lowest point). */
    indf_max = read_points("iNDF_1r.dat", r, rt, 1, 1) == 1 ? r[0] : ymin;
    indf_max = fmin(fmax(indf_max, 0.0), 1.0);

    /* Coarse grid: lag over [0, tmax), kd from 0.0001 to 1 per hour on a log scale. */
    best = HUGE_VAL;
    lag = 0.0; kd = 0.01; indf = 0.0;
    for (a = 0; a < 100; a++) {
        double l = tmax * a / 100.0;
        for (b = 0; b <= 200; b++) {
            double kk = 1e-4 * pow(1e4, b / 200.0), ii;
            double s = sse(t, y, n, l, kk, indf_max, &ii);
            if (s < best) { best = s; lag = l; kd = kk; indf = ii; }
        }
    }

    /* Refine around the best grid point: try a step each way, halve the steps when nothing gains. */
    step_lag = tmax / 100.0;
    step_kd = log(1e4) / 200.0;
    while ((step_lag > 1e-6 * tmax || step_kd > 1e-9) && ++rounds < 100000) {
        int moved = 0;
        for (a = 0; a < 4; a++) {
            double l = lag, kk = kd, ii, s;
            if (a == 0) l = lag + step_lag;
            if (a == 1) l = lag - step_lag;
            if (a == 2) kk = kd * exp(step_kd);
            if (a == 3) kk = kd * exp(-step_kd);
            if (l < 0.0 || l >= tmax || kk > 1.0) continue;
            s = sse(t, y, n, l, kk, indf_max, &ii);
            if (s < best) { best = s; lag = l; kd = kk; indf = ii; moved = 1; }
        }
        if (!moved) { step_lag /= 2.0; step_kd /= 2.0; }
    }

    fit_lag = lag;
    fit_indf = indf;
    fit_kd = kd;
    fitted = 1;
    return 1;
}

/* VB: vensim_set_parent_window(ByVal IntPtr, ByVal Integer, ByVal Integer) As Integer */
int32_t vensim_set_parent_window(void *window, int32_t r1, int32_t r2)
{
    (void)window; (void)r1; (void)r2;
    return 1;
}

/* VB: vensim_be_quiet(ByVal Long) As Long */
int64_t vensim_be_quiet(int64_t quietflag)
{
    (void)quietflag;
    return 1;
}

/* VB: vensim_command(ByVal String) As Long; 1 when done, 0 when the fit has no data. */
int64_t vensim_command(const char *command)
{
    if (command && strncmp(command, "MENU>RUN_OPTIMIZE", 17) == 0)
        return run_optimize();
    return 1;
}

/*
 * VB: vensim_get_data(ByVal String, ByVal String, ByVal String, ByRef Single, ByRef Single,
 * ByVal Integer) As Long. The fitted values are constants: one point (time 0) is written and the
 * count 1 returned; 0 when there is no fit or the name is unknown.
 */
int64_t vensim_get_data(const char *filename, const char *varname, const char *timename,
                        float *varvals, float *timevals, int32_t maxpoints)
{
    double v;
    (void)filename; (void)timename;
    if (!fitted || !varname || !varvals || maxpoints < 1) return 0;
    if (strcmp(varname, "Lag 1r") == 0) v = fit_lag;
    else if (strcmp(varname, "iNDF 1r") == 0) v = fit_indf;
    else if (strcmp(varname, "kd") == 0) v = fit_kd;
    else return 0;
    varvals[0] = (float)v;
    if (timevals) timevals[0] = 0.0f;
    return 1;
}
