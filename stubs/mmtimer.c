/* Stand-in for the controller's native mmtimer.dll (Windows CE multimedia timer), built as
 * libmmtimer.so beside the program. Each timer is a thread that calls its callback every
 * delay ms, or once for TIME_ONESHOT. */
#include <errno.h>
#include <pthread.h>
#include <stdint.h>
#include <stdlib.h>
#include <time.h>

#define TIME_PERIODIC 1
#define MMSYSERR_INVALPARAM 11

typedef void (*TimerProc)(uint32_t id, uint32_t msg, uintptr_t user, uintptr_t dw1, uintptr_t dw2);

struct timer {
    uint32_t id, delay, flags;
    TimerProc proc;
    uintptr_t user;
    int stopped;
    pthread_t thread;
    pthread_cond_t wake;
    struct timer *next;
};

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static struct timer *timers;
static uint32_t lastId;

static void *run(void *arg)
{
    struct timer *t = arg;
    struct timespec due;
    clock_gettime(CLOCK_MONOTONIC, &due);
    pthread_mutex_lock(&lock);
    for (;;) {
        due.tv_sec += t->delay / 1000;
        due.tv_nsec += (long)(t->delay % 1000) * 1000000;
        if (due.tv_nsec >= 1000000000) { due.tv_sec++; due.tv_nsec -= 1000000000; }
        while (!t->stopped && pthread_cond_timedwait(&t->wake, &lock, &due) != ETIMEDOUT)
            ;
        if (t->stopped)
            break;
        pthread_mutex_unlock(&lock);
        t->proc(t->id, 0, t->user, 0, 0);
        pthread_mutex_lock(&lock);
        if (!(t->flags & TIME_PERIODIC))
            break;
    }
    pthread_mutex_unlock(&lock);
    return NULL;
}

uint32_t timeBeginPeriod(uint32_t period) { return 0; }
uint32_t timeEndPeriod(uint32_t period) { return 0; }

uint32_t timeSetEvent(uint32_t delay, uint32_t resolution, TimerProc proc, uintptr_t user, uint32_t flags)
{
    struct timer *t = calloc(1, sizeof *t);
    pthread_condattr_t attr;
    if (!t)
        return 0;
    t->delay = delay;
    t->flags = flags;
    t->proc = proc;
    t->user = user;
    pthread_condattr_init(&attr);
    pthread_condattr_setclock(&attr, CLOCK_MONOTONIC);
    pthread_cond_init(&t->wake, &attr);
    pthread_condattr_destroy(&attr);
    pthread_mutex_lock(&lock);
    t->id = ++lastId ? lastId : ++lastId;
    if (pthread_create(&t->thread, NULL, run, t)) {
        pthread_mutex_unlock(&lock);
        pthread_cond_destroy(&t->wake);
        free(t);
        return 0;
    }
    t->next = timers;
    timers = t;
    pthread_mutex_unlock(&lock);
    return t->id;
}

/* Returns only when the timer's callback can no longer run, unless called from that callback. */
uint32_t timeKillEvent(uint32_t id)
{
    struct timer **p, *t;
    pthread_mutex_lock(&lock);
    for (p = &timers; *p && (*p)->id != id; p = &(*p)->next)
        ;
    t = *p;
    if (t) {
        *p = t->next;
        t->stopped = 1;
        pthread_cond_signal(&t->wake);
    }
    pthread_mutex_unlock(&lock);
    if (!t)
        return MMSYSERR_INVALPARAM;
    if (pthread_equal(t->thread, pthread_self())) {
        pthread_detach(t->thread);
        return 0;
    }
    pthread_join(t->thread, NULL);
    pthread_cond_destroy(&t->wake);
    free(t);
    return 0;
}
